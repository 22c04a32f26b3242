' A dialog that logs in to, or registers, a cloud account through CloudAPI using the email and
' password boxes. On success either handler stores the email and returned key in the shared
' Options instance, saves it, and keeps the key for the caller through APIKey. Cancel or Escape
' end the dialog with Cancel, and errors appear in a message box.
Imports ComponentFactory.Krypton.Toolkit

Public Class CloudLogInForm

    Private mAPIKey As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Read on each load, so a changed chrome option applies the next time the form opens.
    ''' </summary>
    Private Sub CloudLogInForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Enable custom chrome
        AllowFormChrome = Options.Instance.UseFormChrome

    End Sub

    ''' <summary>
    ''' Remains Nothing unless a register or login call succeeded while this form was open.
    ''' </summary>
    Public ReadOnly Property APIKey As String
        Get
            Return mAPIKey
        End Get
    End Property

    Private Sub KBtnCancel_Click(sender As Object, e As EventArgs) Handles KBtnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub CloudLogInForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

    Private Async Sub KBtnRegister_Click(sender As Object, e As EventArgs) Handles KBtnRegister.Click

        Try

            ' The Catch also restores the cursor, because an exception skips the reset after the
            ' await.
            Cursor.Current = Cursors.WaitCursor

            Dim Api As New CloudAPI()
            ' Being an Async Sub, nothing awaits this handler, so its own Try is the only place
            ' errors from the call are caught.
            Dim Result = Await Api.Register(KTextBoxEmail.Text, KTextBoxPassword.Text)

            Cursor.Current = Cursors.Default

            If Result.Result = APIResult.Results.Succes Then
                Options.Instance.CloudAccount = KTextBoxEmail.Text
                Options.Instance.CloudAPIKey = Result.APIKey
                Options.Instance.Save()
                mAPIKey = Result.APIKey
                KryptonMessageBox.Show("You have successfully registered. An email has been sent to you with all information. The API Key is stored in GameXT.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                KryptonMessageBox.Show(Result.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Reached after either outcome, so the dialog closes once registration returns a
            ' result.
            Close()

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            KryptonMessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Async Sub KBtnLogin_Click(sender As Object, e As EventArgs) Handles KBtnLogin.Click

        Try

            Cursor.Current = Cursors.WaitCursor

            Dim Api As New CloudAPI()
            Dim Result = Await Api.Login(KTextBoxEmail.Text, KTextBoxPassword.Text)

            Cursor.Current = Cursors.Default

            If Result.Result = APIResult.Results.Succes Then
                Options.Instance.CloudAccount = KTextBoxEmail.Text
                Options.Instance.CloudAPIKey = Result.APIKey
                Options.Instance.Save()
                mAPIKey = Result.APIKey
                KryptonMessageBox.Show("You have successfully logged in. The API Key is stored in GameXT.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Close()
                DialogResult = DialogResult.OK
            Else
                KryptonMessageBox.Show(Result.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If


        Catch ex As Exception
            Cursor.Current = Cursors.Default
            KryptonMessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Setting DialogResult on a modal form closes it, and No lets the caller tell an
            ' exception apart from Cancel.
            DialogResult = DialogResult.No
        End Try

    End Sub

End Class
