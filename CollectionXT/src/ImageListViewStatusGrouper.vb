' Groups ImageListView items by status text and orders the groups by the value
' StatusTranslation.GetGameStatusValue returns for that text, the same value the status comparer
' uses.
Imports Manina.Windows.Forms
Imports CollectionXT.Data
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class ImageListViewStatusGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnStatus.ToString).Text

        If val Is Nothing Then
            ' Nothing goes to the unknown group, placed last by Integer.MaxValue.
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        Else
            Return New ImageListView.GroupInfo(val, StatusTranslation.GetGameStatusValue(val))
        End If

    End Function
End Class
