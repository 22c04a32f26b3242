' Holds a publisher record with a name and website, plus the sync state the ISyncable interface
' needs. Create, Update and Delete pass the object to the shared DataManager. Sorting and Equals
' both use only Name, while = and <> test object identity.
Imports CollectionXT.Data

Public Class Publisher
    Implements IComparable(Of Publisher), IEquatable(Of Publisher), ICollectionXTObject, ISyncable

    Public Sub New()

    End Sub

    Public Sub New(ByVal n As String)
        Name = n
    End Sub

    Public Sub New(ByVal n As String, u As String)
        Name = n
        Website = u
    End Sub

    ''' <summary>
    ''' Set only by code outside this class.
    ''' </summary>
    Public Property Id As Integer
    Public Property Name As String
    Public Property Website As String

    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
    Public Property USN As Integer Implements ISyncable.USN
    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid

    Public Function CompareTo(ByVal other As Publisher) As Integer Implements IComparable(Of Publisher).CompareTo
        ' String.Compare is culture-sensitive and sorts a Nothing name before any text.
        Return String.Compare(Me.Name, other.Name)
    End Function

    Public Overloads Function Equals(ByVal other As Publisher) As Boolean Implements IEquatable(Of Publisher).Equals
        ' Two separate objects with the same name are Equals here, yet = on them is False.
        If Me.Name = other.Name Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>The same object (a game's Publisher against a list entry).</summary>
    Public Shared Operator =(a As Publisher, b As Publisher) As Boolean
        Return ReferenceEquals(a, b)
    End Operator

    Public Shared Operator <>(a As Publisher, b As Publisher) As Boolean
        ' Gives the opposite of =, so it is True for two distinct objects even when their names
        ' match.
        Return Not ReferenceEquals(a, b)
    End Operator

    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreatePublisher(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdatePublisher(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeletePublisher(Me)
    End Sub

End Class
