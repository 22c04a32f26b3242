' Sorts ImageListView items by the text of their publisher sub-item, read under the name of
' GamesColumn.ColumnPublisher. Nulls come after non-null items, and two nulls compare equal.
Imports Manina.Windows.Forms

Public Class ImageListViewPublisherComparer
    Implements Collections.Generic.IComparer(Of ImageListViewItem)

    Public Function Compare(x As ImageListViewItem, y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        ElseIf x Is Nothing AndAlso y IsNot Nothing Then
            Return 1
        ElseIf x IsNot Nothing AndAlso y Is Nothing Then
            Return -1
        Else
            Dim vx As String = x.SubItems.Item(GamesColumn.ColumnPublisher.ToString).Text
            Dim vy As String = y.SubItems.Item(GamesColumn.ColumnPublisher.ToString).Text
            ' The string comparison uses the current culture's rules, not ordinal order.
            Return vx.CompareTo(vy)
        End If
    End Function
End Class
