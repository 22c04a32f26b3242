' Lets the user pick one item from a list of KryptonListItem entries supplied by the caller. The
' buttons or Escape and Enter set DialogResult to close the dialog, and the caller then reads the
' chosen item's Tag through GetSelectedId.
Imports ComponentFactory.Krypton.Toolkit
Public Class MergeSelectionForm

    Private listOfItems As List(Of KryptonListItem)

    Public Sub New(ByVal list As List(Of KryptonListItem))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        listOfItems = list
    End Sub

    Private Sub MergeSelectionForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The list is read at Load, not in the constructor, so the caller's list must be complete
        ' before the form is shown.
        KryptonComboBox1.Items.AddRange(listOfItems.ToArray)
    End Sub

    Private Sub KBtnCancel_Click(sender As Object, e As EventArgs) Handles KBtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub KBtnSave_Click(sender As Object, e As EventArgs) Handles KBtnSave.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Public Function GetSelectedId() As Integer
        ' Expects an item to be selected and its Tag to hold an Integer.
        Return CType(CType(KryptonComboBox1.Items(KryptonComboBox1.SelectedIndex), KryptonListItem).Tag, Integer)
    End Function

    Private Sub MergeSelectionForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Setting DialogResult closes a modal dialog, so Escape and Enter act like Cancel and
        ' Save.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ElseIf e.KeyCode = Keys.Enter Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
End Class
