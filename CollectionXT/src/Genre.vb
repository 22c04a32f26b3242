' Represents a named genre that sorts and compares equal by Title alone. It carries a keyword list
' and sync bookkeeping through ISyncable, and hands create, update and delete to the DataManager
' singleton.
Imports System.Collections.Generic
Imports CollectionXT.Data

Public Class Genre
    Implements IComparable(Of Genre), IEquatable(Of Genre), ICollectionXTObject, ISyncable

    ''' <summary>
    ''' Leaves Keywords as Nothing. Only the Title constructor creates an empty list.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(n As String)
        Title = n
        Keywords = New List(Of String)
    End Sub

    Public Property Id() As Integer
    Public Property Title() As String
    Public Property Keywords() As List(Of String)
    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
    Public Property USN As Integer Implements ISyncable.USN
    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid

    Public Function CompareTo(other As Genre) As Integer Implements IComparable(Of Genre).CompareTo
        Return Title.CompareTo(other.Title)
    End Function

    Public Overloads Function Equals(other As Genre) As Boolean Implements IEquatable(Of Genre).Equals
        ' Uses VB string equality, under which a Nothing Title and an empty Title compare equal.
        ' Id and Keywords play no part.
        If Title = other.Title Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Overrides Function ToString() As String
        Return Title
    End Function


    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreateGenre(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdateGenre(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeleteGenre(Me)
    End Sub

End Class
