' Holds a developer's id, name and website together with sync state, and hands persistence to the
' DataManager singleton. Equality works two ways. Equals and CompareTo look only at Name, while
' the = and <> operators compare object references. So two instances with the same Name are Equal
' but not =.
Imports CollectionXT.Data

Public Class Developer
    Implements IComparable(Of Developer), IEquatable(Of Developer), ISyncable, ICollectionXTObject

#Region "Properties"

    Public Property Id As Integer
    Public Property Name As String
    Public Property Website As String

#End Region

#Region "ISyncable Implementation"

    Public Property IsDirty As Boolean Implements ISyncable.IsDirty

    Public Property USN As Integer Implements ISyncable.USN

    Public Property RemoteGuid As System.Guid Implements ISyncable.RemoteGuid

#End Region

#Region "Methods"

    Public Sub New()
    End Sub

    Public Sub New(ByVal n As String)
        Name = n
    End Sub

    Public Sub New(ByVal n As String, ByVal u As String)
        Name = n
        Website = u
    End Sub

    Public Overloads Function CompareTo(ByVal other As Developer) As Integer Implements IComparable(Of Developer).CompareTo
        ' String.CompareTo uses a culture-sensitive comparison. Name must not be Nothing on this
        ' instance, and other must not be Nothing, or a NullReferenceException is thrown.
        Return Name.CompareTo(other.Name)
    End Function

    Public Overloads Function Equals(ByVal other As Developer) As Boolean Implements IEquatable(Of Developer).Equals
        ' VB string = treats Nothing and an empty string as equal, so a developer with no Name
        ' equals one whose Name is empty. Id and Website are ignored.
        If (Name = other.Name) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>The same object (a game's Developer against a list entry).</summary>
    Public Shared Operator =(a As Developer, b As Developer) As Boolean
        Return ReferenceEquals(a, b)
    End Operator

    Public Shared Operator <>(a As Developer, b As Developer) As Boolean
        Return Not ReferenceEquals(a, b)
    End Operator

    ''' <summary>
    ''' Create, Update and Delete each pass this instance to DataManager, which does the storage
    ''' work.
    ''' </summary>
    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreateDeveloper(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdateDeveloper(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeleteDeveloper(Me)
    End Sub

#End Region
End Class
