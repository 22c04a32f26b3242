' Routes search requests from two buttons and the Enter key to SearchForGameAsync, passing the
' title box of the current navigator page and an empty second argument, while Enter outside a
' search box saves and Escape cancels.
Imports CollectionXT.Parsers.Common
Imports JDHSoftware.Krypton.Toolkit
Imports CollectionXT.Base
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class GameEditorForm
    Inherits KryptonForm

    Private Async Sub BtnSpecUpdate_ClickAsync(sender As Object, e As EventArgs) Handles BtnSpecUpdate.Click
        Await SearchForGameAsync(KTextBoxName.Text, "")
    End Sub

    Private Async Sub KBtnSearchSimple_ClickAsync(sender As Object, e As EventArgs) Handles KBtnSearchSimple.Click
        Await SearchForGameAsync(KTextBoxTitleSimple.Text, "")
    End Sub

    Private Async Sub GameEditorForm_KeyDownAsync(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            'This process exists to ensure that when a Enter is pressed with no controls focused, we don't leave the group view
            If (KryptonNavigatorMode.SelectedPage Is KryptonPageSimple) Then
                ' On the simple page, Enter in its title box searches, and Enter in the
                ' description or comments box is left alone here.
                If KTextBoxTitleSimple.TextBox.Focused Then
                    Await SearchForGameAsync(KTextBoxTitleSimple.Text, "")
                ElseIf Not (KTextBoxDesc.TextBox.Focused = True Or KRichTextBoxComments.RichTextBox.Focused = True) Then

                    KBtnSave_Click(KBtnSave, Nothing)

                End If
            Else
                ' Any other page searches with the name box instead, with the same save rule.
                If KTextBoxName.TextBox.Focused Then
                    Await SearchForGameAsync(KTextBoxName.Text, "")
                ElseIf Not (KTextBoxDesc.TextBox.Focused = True Or KRichTextBoxComments.RichTextBox.Focused = True) Then

                    KBtnSave_Click(KBtnSave, Nothing)

                End If
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape sets Cancel without saving.
            DialogResult = DialogResult.Cancel
        End If
    End Sub

End Class
