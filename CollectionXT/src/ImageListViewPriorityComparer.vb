' Orders ImageListView items by wish-list priority. It compares the value
' PriorityTranslation.GetWishListPriorityValue returns for each priority text, not the text
' itself, and null items sort after non-null ones.
Imports Manina.Windows.Forms

Public Class ImageListViewPriorityComparer
    Implements Collections.Generic.IComparer(Of ImageListViewItem)

    Public Function Compare(x As ImageListViewItem, y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        ElseIf x Is Nothing AndAlso y IsNot Nothing Then
            Return 1
        ElseIf x IsNot Nothing AndAlso y Is Nothing Then
            Return -1
        Else
            Dim vx As String = x.SubItems.Item(GamesColumn.ColumnPriority.ToString).Text
            Dim vy As String = y.SubItems.Item(GamesColumn.ColumnPriority.ToString).Text

            ' Converting first lets the priority order differ from the alphabetical order of the
            ' displayed texts.
            Return PriorityTranslation.GetWishListPriorityValue(vx).CompareTo(PriorityTranslation.GetWishListPriorityValue(vy))
        End If
    End Function
End Class
