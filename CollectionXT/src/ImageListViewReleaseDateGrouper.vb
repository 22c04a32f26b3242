' Groups ImageListView items by release date. Readable dates use OutlookGridGroupHelpers for the
' group name and numeric order, while empty text gets its own LangManager-named group.
Imports Manina.Windows.Forms
Imports CollectionXT.Data
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class ImageListViewReleaseDateGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnReleaseDate.ToString).Text

        If val Is Nothing Then
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        ElseIf String.IsNullOrEmpty(val) Then
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UCGridColNotAnnounced"), Integer.MaxValue - 1)
        Else
            Dim dt As DateTime = DateTime.Parse(val)
            Return New ImageListView.GroupInfo(OutlookGridGroupHelpers.GetDayText(dt), OutlookGridGroupHelpers.GetDateCodeNumeric(dt))
        End If

    End Function
End Class
