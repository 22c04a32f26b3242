' Orders ImageListView items by numeric rating, and null items go after non-null ones.
Imports Manina.Windows.Forms

Public Class ImageListViewRatingComparer
    Implements Collections.Generic.IComparer(Of ImageListViewItem)

    Public Function Compare(x As ImageListViewItem, y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        ElseIf x Is Nothing AndAlso y IsNot Nothing Then
            Return 1
        ElseIf x IsNot Nothing AndAlso y Is Nothing Then
            Return -1
        Else
            Dim vx As String = x.SubItems.Item(GamesColumn.ColumnRating.ToString).Text
            Dim vy As String = y.SubItems.Item(GamesColumn.ColumnRating.ToString).Text
            ' Parsing gives numeric order: "7" against "10" compares 7 with 10 and returns -1,
            ' where a string comparison would put "10" first. Non-numeric text throws.
            Return Integer.Parse(vx).CompareTo(Integer.Parse(vy))
        End If
    End Function
End Class
