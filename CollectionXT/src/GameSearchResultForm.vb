' Shows a list of game search results and lets the user pick one. The constructor stores the
' results and sets the header title. Load fills the list box with one entry per game, tagged with
' the game itself. OK, double-click and Enter all go through SelectGame, which sets
' PSelectedResult and returns OK.
Imports CollectionXT.Parsers.Common
Imports ComponentFactory.Krypton.Toolkit

Public Class GameSearchResultForm

	Private list As IEnumerable(Of CollectionXTSearchGame)
	Private selectedResult As CollectionXTSearchGame

	Public Sub New(ByVal mlist As IEnumerable(Of SearchItem), ByVal providerString As String)
		InitializeComponent()
		list = mlist
		KryptonHeaderForm1.Title = providerString
		AllowFormChrome = Options.Instance.UseFormChrome

		' Wired here instead of with Handles, so double-clicking an entry picks it just as the OK
		' button does.
		AddHandler KryptonListBox1.ListBox.DoubleClick, AddressOf KryptonListBox1_DoubleClick
	End Sub

	Public ReadOnly Property PSelectedResult As CollectionXTSearchGame
		Get
			Return selectedResult
		End Get
	End Property

	Private Sub GameSearchResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Dim item As KryptonListItem
		Dim c As Integer = 0

		For Each i As CollectionXTSearchGame In list
			item = New KryptonListItem With {
				.ShortText = $"{i.Name} ({i.Platform})",
				.Tag = i
			}
			KryptonListBox1.Items.Add(item)
			c += 1
		Next

		' c counts the entries added, so three results put "3" into the localized format string.
		KryptonHeaderForm1.Description = String.Format(LangManager.Instance.GetString("XXXGamesFound"), c.ToString)
	End Sub

	Private Sub KBtnCancel_Click(sender As Object, e As EventArgs) Handles KBtnCancel.Click
		DialogResult = DialogResult.Cancel
	End Sub

	Private Sub KBtnOK_Click(sender As Object, e As EventArgs) Handles KBtnOK.Click
		SelectGame()
	End Sub

	Private Sub KryptonListBox1_DoubleClick(sender As Object, e As EventArgs)
		SelectGame()
	End Sub

	Private Sub SelectGame()
		' Exactly one entry must be selected, or a warning is shown and the dialog stays open
		' without a result.
		If KryptonListBox1.SelectedIndices.Count = 1 Then
			selectedResult = CType(KryptonListBox1.Items(KryptonListBox1.SelectedIndex).tag, CollectionXTSearchGame)
			DialogResult = DialogResult.OK
		Else
			KryptonMessageBox.Show(LangManager.Instance.GetString("SearchResultFormSelectError"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End If
	End Sub

	Private Sub GameSearchResultForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Enter Then
			SelectGame()
		ElseIf e.KeyCode = Keys.Escape Then
			DialogResult = DialogResult.Cancel
		End If
	End Sub

End Class
