' Platform holds a platform's name, link, keywords, image and display color, and forwards create,
' update and delete to the DataManager singleton. Instances are ordered and matched by Name, but
' the = and <> operators compare object identity. Sync state (dirty flag, USN, remote Guid) sits
' beside the data, and UpdateFromCloud copies the editable fields from a cloud copy.
Imports CollectionXT.Data

Public Class Platform
    Implements IComparable(Of Platform), IEquatable(Of Platform), ISyncable, ICollectionXTObject


    Public Sub New()
    End Sub

    Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Sub New(ByVal name As String, ByVal URL As String)
        Me.Name = name
        Me.URL = URL
    End Sub

    Sub New(mid As Integer)
        Me.Id = mid
    End Sub

    Public Property Id As Integer

    Public Property Keywords As New List(Of String)

    Public Property Name As String
    Public Property URL As String
    Public Property Image As Image
    Public Property Color As Color = Color.Gray


    Public Function CompareTo(ByVal other As Platform) As Integer Implements IComparable(Of Platform).CompareTo
        ' Ordering follows Name through String.CompareTo, which is culture-sensitive.
        Return Name.CompareTo(other.Name)
    End Function

    ''' <summary>
    ''' Only Name is compared, so two platforms with different Ids but the same Name count as equal
    ''' here.
    ''' </summary>
    Public Overloads Function Equals(ByVal other As Platform) As Boolean Implements IEquatable(Of Platform).Equals
        If Name = other.Name Then Return True Else Return False
    End Function

    ''' <summary>The same object (a game's Platform against a list entry).</summary>
    Public Shared Operator =(a As Platform, b As Platform) As Boolean
        ' Unlike Equals, a separately loaded instance with the same Name is not =.
        Return ReferenceEquals(a, b)
    End Operator

    Public Shared Operator <>(a As Platform, b As Platform) As Boolean
        Return Not ReferenceEquals(a, b)
    End Operator

    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreatePlatform(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdatePlatform(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeletePlatform(Me)
    End Sub

    Public Property IsDirty As Boolean Implements ISyncable.IsDirty

    Public Property USN As Integer Implements ISyncable.USN

    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid

    Public Sub UpdateFromCloud(pCloud As Platform)
        Name = pCloud.Name
        URL = pCloud.URL
        ' Keywords takes the cloud object's list itself, so both platforms share one list
        ' afterwards; Id, Image and sync fields stay unchanged.
        Keywords = pCloud.Keywords
        Color = pCloud.Color
    End Sub
End Class
