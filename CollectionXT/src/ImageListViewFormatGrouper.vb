' Groups ImageListView items by their format sub-item text, using the text's hash code as the
' group's order value, so groups line up by hash rather than alphabetically.
Imports Manina.Windows.Forms
Imports CollectionXT.Data
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class ImageListViewFormatGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnFormat.ToString).Text
        If val Is Nothing Then
            ' A Nothing text gets the largest possible order value.
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        Else
            Return New ImageListView.GroupInfo(val, val.GetHashCode)
        End If
    End Function
End Class
