' Holds one book's catalogue data in memory, alongside the sync state it exposes through
' ISyncable: a dirty flag, a USN and a remote GUID. Every property reads or writes its backing
' field directly, with no validation and no change tracking. Setting a catalogue property does not
' set IsDirty, so callers must set it themselves. Clone makes a member-by-member copy. The fields
' are value types or immutable strings, so the copy can be changed without affecting the original.
Imports System

Public Class Book
    Implements ISyncable
    Implements ICloneable

    ''' <summary>
    ''' Filled from the IdBook column when loading, and from the new row id after
    ''' BookDataManager.AddItem inserts the book.
    ''' </summary>
    Private _Id As Integer
    ''' <summary>
    ''' Stored in the Title column, not a Name column.
    ''' </summary>
    Private _Name As String
    Private _Category As Integer
    Private _Summary As String
    ''' <summary>
    ''' The date fields, Category and IdCoverPicture are not read by GetBooks, so loaded books keep
    ''' DateTime.MinValue, zero and Guid.Empty here.
    ''' </summary>
    Private _ReleaseDate As DateTime
    Private _PurchaseDate As DateTime
    Private _BeginReadDate As DateTime
    Private _EndReadDate As DateTime
    Private _IdCoverPicture As Guid

    ''' <summary>
    ''' These three fields are the sync state behind the ISyncable members.
    ''' </summary>
    Private _IsDirty As Boolean
    Private _USN As Integer
    Private _RemoteGuid As Guid

    Public Property Id As Integer
        Get
            Return _Id
        End Get
        Set
            _Id = Value
        End Set
    End Property

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set
            _Name = Value
        End Set
    End Property

    Public Property Category As Integer
        Get
            Return _Category
        End Get
        Set
            _Category = Value
        End Set
    End Property

    Public Property Summary As String
        Get
            Return _Summary
        End Get
        Set
            _Summary = Value
        End Set
    End Property

    Public Property ReleaseDate As DateTime
        Get
            Return _ReleaseDate
        End Get
        Set
            _ReleaseDate = Value
        End Set
    End Property

    Public Property PurchaseDate As DateTime
        Get
            Return _PurchaseDate
        End Get
        Set
            _PurchaseDate = Value
        End Set
    End Property

    Public Property BeginReadDate As DateTime
        Get
            Return _BeginReadDate
        End Get
        Set
            _BeginReadDate = Value
        End Set
    End Property

    Public Property EndReadDate As DateTime
        Get
            Return _EndReadDate
        End Get
        Set
            _EndReadDate = Value
        End Set
    End Property

    Public Property IdCoverPicture As Guid
        Get
            Return _IdCoverPicture
        End Get
        Set
            _IdCoverPicture = Value
        End Set
    End Property

    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
        Get
            Return _IsDirty
        End Get
        Set
            _IsDirty = Value
        End Set
    End Property

    Public Property USN As Integer Implements ISyncable.USN
        Get
            Return _USN
        End Get
        Set
            _USN = Value
        End Set
    End Property

    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid
        Get
            Return _RemoteGuid
        End Get
        Set
            _RemoteGuid = Value
        End Set
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
        ' MemberwiseClone copies every field, including the sync state, so the clone has the same
        ' Id and RemoteGuid as the original.
        Return DirectCast(MemberwiseClone(), Book)
    End Function

End Class
