' Dialog for adding or editing one PriceHistory record, which the caller passes in and gets back
' as the same object through GetPriceHistory. Load fills the store list and, in edit mode, copies
' the record into the controls. Save writes the controls back into that record, resolving or
' creating a store from the combo text, then closes with OK. Cancel and Escape close without
' touching the record.
Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.AppCenter.Analytics

Public Class PriceHistoryEditorForm
    ''' <summary>
    ''' Add leaves the inputs blank; any other value loads the record into them and titles the form
    ''' with its game's name.
    ''' </summary>
    Private mTypeBehaviour As EditAddType
    ''' <summary>
    ''' Edited in place, so the caller must pass a non-null record even for Add, because Save writes
    ''' into it.
    ''' </summary>
    Private mPriceHistory As PriceHistory


    Public Sub New(typeBehaviour As EditAddType, o As PriceHistory)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.AllowFormChrome = Options.Instance.UseFormChrome
        mTypeBehaviour = typeBehaviour
        mPriceHistory = o

    End Sub

    Public Function GetPriceHistory() As PriceHistory
        Return mPriceHistory
    End Function

    Private Sub GenericItemEditorForm_Load(sender As System.Object, e As EventArgs) Handles MyBase.Load
        KryptonLabel18.Text = Globalization.CultureInfo.CurrentUICulture.NumberFormat.CurrencySymbol
        ' Each item shows the store name and image and keeps the store Id in Tag, so SelectedValue
        ' maps to and from IdStore.
        Me.KComboBoxStore.DataSource = (From store In DataManager.Instance.PStoreList Order By store.Name Select New KryptonListItem(store.Name, "", store.Image) With {.Tag = store.Id}).ToList
        Me.KComboBoxStore.DisplayMember = "ShortText"
        Me.KComboBoxStore.ValueMember = "Tag"

        If mTypeBehaviour = EditAddType.Add Then
            Me.Text = LangManager.Instance.GetString("PriceHistoryNewTitleForm")
            Me.KryptonHeaderForm1.Title = LangManager.Instance.GetString("PriceHistoryNewHeaderForm")
            Me.KryptonHeaderForm1.Image = My.Resources.money_bill_add_48
        Else
            Me.Text = LangManager.Instance.GetString("PriceHistoryEditTitleForm")
            Me.KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("PriceHistoryEditHeaderForm"), DataManager.Instance.GetGame(mPriceHistory.IdGame).Name)
            Me.KryptonHeaderForm1.Image = My.Resources.money_bill_edit_48
            Me.KryptonDateTimePicker1.Value = mPriceHistory.HistoryDate
            Me.KNumericUpDownInitPrice.Value = mPriceHistory.HistoryPrice
            Me.KTextBoxURL.Text = mPriceHistory.URL
            Me.KComboBoxStore.SelectedValue = mPriceHistory.IdStore
        End If
        'Analytics reports
        Analytics.TrackEvent("PriceHistoryEditorForm")
    End Sub

    Private Sub KBtnCancel_Click(sender As System.Object, e As EventArgs) Handles KBtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub KBtnSave_Click(sender As System.Object, e As EventArgs) Handles KBtnSave.Click
        ' Date keeps only the day, e.g. a picked 14:30 is stored as midnight of that date.
        mPriceHistory.HistoryDate = KryptonDateTimePicker1.Value.Date
        mPriceHistory.HistoryPrice = KNumericUpDownInitPrice.Value
        mPriceHistory.URL = KTextBoxURL.Text
        If Not String.IsNullOrEmpty(KComboBoxStore.Text) Then
            ' The typed text may name a store not in the list; ExistsStore returns -1 when none
            ' matches, and the store is then created and its new Id used.
            Dim idStore As Integer = DataManager.Instance.ExistsStore(New Store(KComboBoxStore.Text))
            If idStore = -1 Then
                Dim store As New Store(KComboBoxStore.Text)
                DataManager.Instance.CreateStore(store)
                mPriceHistory.IdStore = store.Id
            Else
                mPriceHistory.IdStore = idStore
            End If
        Else
            ' An empty box clears the store link by storing -1.
            mPriceHistory.IdStore = -1
        End If

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub GenericItemEditorForm_KeyDown(sender As System.Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter saves and closes as if Save were clicked; Nothing is passed because the
            ' handler never reads its arguments.
            KBtnSave_Click(KBtnSave, Nothing)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub KNumericUpDownInitPrice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KNumericUpDownInitPrice.KeyPress
        ' Replace dots and commas with the language-specific decimal separator
        If e.KeyChar.Equals("."c) OrElse e.KeyChar.Equals(","c) Then
            ' Both "." and "," type the current culture's decimal separator, so either key works on any
            ' keyboard, e.g. "," under a culture that writes 2,50.
            e.KeyChar = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToCharArray()(0)
        End If
    End Sub
End Class
