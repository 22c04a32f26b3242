' Groups ImageListView items by priority text, taking the group order from the value
' PriorityTranslation.GetWishListPriorityValue gives that text, converted with CInt.
Imports Manina.Windows.Forms
Public Class ImageListViewPriorityGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnPriority.ToString).Text
        If val Is Nothing Then
            ' Nothing goes last via Integer.MaxValue.
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        Else
            Return New ImageListView.GroupInfo(val, CInt(PriorityTranslation.GetWishListPriorityValue(val)))
        End If
    End Function
End Class
