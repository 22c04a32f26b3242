' Orders ImageListView items by time played, converting the sub-item text to an Integer before
' comparing. Null items rank after non-null ones.
Imports Manina.Windows.Forms

Public Class ImageListViewTimePlayedComparer
    Implements Collections.Generic.IComparer(Of ImageListViewItem)

    Public Function Compare(x As ImageListViewItem, y As ImageListViewItem) As Integer Implements IComparer(Of ImageListViewItem).Compare
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        ElseIf x Is Nothing AndAlso y IsNot Nothing Then
            Return 1
        ElseIf x IsNot Nothing AndAlso y Is Nothing Then
            Return -1
        Else
            ' Convert.ToInt32 turns Nothing into 0 but throws on empty or non-numeric text: "90"
            ' against "120" compares 90 with 120, giving -1.
            Dim vx As Integer = Convert.ToInt32(x.SubItems.Item(GamesColumn.ColumnTimePlayed.ToString).Text)
            Dim vy As Integer = Convert.ToInt32(y.SubItems.Item(GamesColumn.ColumnTimePlayed.ToString).Text)
            Return vx.CompareTo(vy)
        End If
    End Function
End Class
