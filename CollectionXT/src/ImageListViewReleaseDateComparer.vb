' Orders ImageListView items by release date, parsing each item's release-date text into a
' DateTime. Null items rank after non-null items.
Imports Manina.Windows.Forms

Public Class ImageListViewReleaseDateComparer
    Implements Collections.Generic.IComparer(Of ImageListViewItem)

    Public Function Compare(x As ImageListViewItem, y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        ElseIf x Is Nothing AndAlso y IsNot Nothing Then
            Return 1
        ElseIf x IsNot Nothing AndAlso y Is Nothing Then
            Return -1
        Else
            Dim vx As String = x.SubItems.Item(GamesColumn.ColumnReleaseDate.ToString).Text
            Dim vy As String = y.SubItems.Item(GamesColumn.ColumnReleaseDate.ToString).Text
            Dim vxx As DateTime
            ' Null or empty text is treated as DateTime.MinValue, which is earlier than any parsed
            ' date, so undated items come first in ascending order.
            If String.IsNullOrEmpty(vx) Then
                vxx = DateTime.MinValue
            Else
                ' DateTime.Parse follows the current culture's date formats and throws on text it
                ' cannot read.
                vxx = DateTime.Parse(vx)
            End If
            Dim vyy As DateTime
            If String.IsNullOrEmpty(vy) Then
                vyy = DateTime.MinValue
            Else
                vyy = DateTime.Parse(vy)
            End If

            Return vxx.CompareTo(vyy)
        End If
    End Function
End Class
