' Groups ImageListView items by platform text, giving each group the text's hash code as its order
' value.
Imports Manina.Windows.Forms
Public Class ImageListViewPlatformGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnPlatform.ToString).Text
        If val Is Nothing Then
            ' Nothing goes to a LangManager-named unknown group with the largest possible order
            ' value.
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        Else
            Return New ImageListView.GroupInfo(val, val.GetHashCode)
        End If
    End Function
End Class
