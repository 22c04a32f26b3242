' Game format record holding an id, name, type and image, plus sync bookkeeping fields required by
' ISyncable. Sorting and equality look only at Name. Create, Update and Delete each pass the
' object to the shared DataManager instance, which does the actual storage work.
Imports CollectionXT.Data

Public Class Format
    Implements IComparable(Of Format), IEquatable(Of Format)
    Implements ICollectionXTObject
    Implements CollectionXT.Data.ISyncable

    Public Property Id As Integer
    Public Property Name As String
    Public Property Type As EnumGameFormatType
    Public Property Image As Image


    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public Sub New(ByVal id As Integer)
        Me.Id = id
    End Sub

    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
    Public Property USN As Integer Implements ISyncable.USN
    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid

    ''' <summary>
    ''' Orders formats by the string CompareTo of their names, so a format named "Box" sorts before
    ''' one named "Cartridge".
    ''' </summary>
    Public Function CompareTo(other As Format) As Integer Implements IComparable(Of Format).CompareTo
        Return Name.CompareTo(other.Name)
    End Function


    ''' <summary>
    ''' Id, Type and Image are ignored here, so formats with ids 3 and 7 but the same Name count as
    ''' equal.
    ''' </summary>
    Public Overloads Function Equals(other As Format) As Boolean Implements IEquatable(Of Format).Equals
        If Name = other.Name Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreateFormat(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdateFormat(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeleteFormat(Me)
    End Sub
End Class
