''' <summary>
''' Holds one recorded price of a game on a given date, along with the store and URL it came from.
''' Sorting and IEquatable equality both use Id alone, so two records with the same Id match even if
''' their price or date differ. Create, Update and Delete pass the object to DataManager.Instance
''' for storage, while IsDirty, USN and RemoteGuid carry its sync state. ToString shows the price in
''' the current culture's "N" format, for example 1234.5 as 1,234.50 under en-US.
''' </summary>
Public Class PriceHistory
    Implements IComparable(Of PriceHistory), IEquatable(Of PriceHistory), ICollectionXTObject, Data.ISyncable

    Public Property Id As Integer
    Public Property IdGame As Integer
    Public Property HistoryPrice As Decimal
    Public Property HistoryDate As DateTime
    Public Property URL As String
    Public Property IdStore As Integer

    Public Property IsDirty As Boolean Implements CollectionXT.Data.ISyncable.IsDirty
    Public Property USN As Integer Implements CollectionXT.Data.ISyncable.USN
    Public Property RemoteGuid As Guid Implements CollectionXT.Data.ISyncable.RemoteGuid

#Region "Class Specific"

    ''' <summary>
    ''' Just internal variable for the control to know if the game has to be monitor for changes
    ''' </summary>
    Property isChanged As Boolean

    Public Function CompareTo(other As PriceHistory) As Integer Implements IComparable(Of PriceHistory).CompareTo
        Return Me.Id.CompareTo(other.Id)
    End Function
    Public Overloads Function Equals(other As PriceHistory) As Boolean Implements IEquatable(Of PriceHistory).Equals
        If Me.Id = other.Id Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Overrides Function ToString() As String
        Return HistoryPrice.ToString("N")
    End Function
    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreatePriceHistory(Me)
    End Sub
    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdatePriceHistory(Me)
    End Sub
    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeletePriceHistory(Me)
    End Sub

#End Region

End Class
