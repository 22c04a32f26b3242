Imports CollectionXT.Data

''' <summary>
''' A shop where games are bought. Ordering and equality use Name only, as for Publisher.
''' </summary>
Public Class Store
    Implements IComparable(Of Store), IEquatable(Of Store), ICollectionXTObject, ISyncable

    Public Sub New()
    End Sub

    Public Sub New(ByVal n As String)
        Name = n
    End Sub

    Public Property Id As Integer
    Public Property Name As String
    Public Property Website As String
    Public Property Image As Image

    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
    Public Property USN As Integer Implements ISyncable.USN
    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid

    ''' <summary>
    ''' Sorts by Name using the culture-aware String.CompareTo, so "GOG" comes before "Steam". Name
    ''' must be set first, because a Store built without one throws here.
    ''' </summary>
    Public Function CompareTo(ByVal other As Store) As Integer Implements IComparable(Of Store).CompareTo
        Return Name.CompareTo(other.Name)
    End Function

    ''' <summary>
    ''' VB string equality treats a Name of Nothing as equal to "", so two unnamed stores are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal other As Store) As Boolean Implements IEquatable(Of Store).Equals
        Return Name = other.Name
    End Function

    ''' <summary>The same object (a game's Store against a list entry).</summary>
    Public Shared Operator =(a As Store, b As Store) As Boolean
        ' Compares identity, not Name. Two separate Store objects named "Steam" are Equals but not
        ' =.
        Return ReferenceEquals(a, b)
    End Operator

    Public Shared Operator <>(a As Store, b As Store) As Boolean
        Return Not ReferenceEquals(a, b)
    End Operator

    ''' <summary>
    ''' Create, Update and Delete all hand this object to the shared DataManager instance, which
    ''' does the storage work.
    ''' </summary>
    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreateStore(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdateStore(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeleteStore(Me)
    End Sub

End Class
