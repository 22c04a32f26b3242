' Groups ImageListView items by rating text, using the parsed integer as the group order so
' ratings line up numerically.
Imports Manina.Windows.Forms
Imports CollectionXT.Data
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class ImageListViewRatingGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnRating.ToString).Text

        If val Is Nothing Then
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        Else
            ' Integer.Parse throws if the rating text is not a whole number.
            Return New ImageListView.GroupInfo(val, Integer.Parse(val))
        End If
    End Function
End Class
