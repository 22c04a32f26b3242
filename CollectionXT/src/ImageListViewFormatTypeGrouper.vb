' Groups ImageListView items by format type, whose sub-item text holds an EnumGameFormatType value
' written as an integer.
Imports Manina.Windows.Forms
Imports CollectionXT.Data
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class ImageListViewFormatTypeGrouper
    Implements ImageListView.IGrouper

    Public Function GetGroupInfo(item As ImageListViewItem) As ImageListView.GroupInfo Implements ImageListView.IGrouper.GetGroupInfo
        Dim val As String = item.SubItems.Item(GamesColumn.ColumnFormatType.ToString).Text
        If val Is Nothing Then
            Return New ImageListView.GroupInfo(LangManager.Instance.GetString("UnknownIndeterminateGenre"), Integer.MaxValue)
        Else
            ' The parsed integer becomes the enum member's name, which is used as the LangManager
            ' key for the group name. Integer.Parse throws on non-numeric text.
            Dim genre As String = LangManager.Instance.GetString(System.Enum.GetName(GetType(EnumGameFormatType), Integer.Parse(val)))
            Return New ImageListView.GroupInfo(genre, genre.GetHashCode)
        End If
    End Function
End Class
