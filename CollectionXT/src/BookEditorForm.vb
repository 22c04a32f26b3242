' Handles a button click by initializing a Google API book object, then searching by ISBN or,
' failing that, by title.
Imports CollectionXT.Parsers.GoogleApi
Imports ComponentFactory.Krypton.Toolkit

Public Class BookEditorForm
    Private Async Sub KryptonButton1_Click(sender As Object, e As EventArgs) Handles KryptonButton1.Click
        Dim GBook = New GoogleApiBook
        Await GBook.Initialize
        ' ISBN takes precedence when both boxes are filled; with both empty, no search runs.
        If Not String.IsNullOrEmpty(KTextBoxISBN.Text) Then
            GBook.SearchByISBN(KTextBoxISBN.Text, 0, 5)
        ElseIf Not String.IsNullOrEmpty(KTextBoxTitle.Text) Then
            GBook.SearchByTitle(KTextBoxTitle.Text, 0, 25)
        End If

    End Sub
End Class
