' Shows a dialog describing a caught exception. On load it fills its tabs with the exception
' details, environment facts, a sorted list of loaded assemblies and a screen capture, and it can
' forward the exception to crash tracking. The constructor stores the exception and the analytics
' flag, and the Load handler reads both. Copy and send build one text report from the text boxes
' and list view that Load filled. Each close path sets its own DialogResult (Abort, Ignore or
' Cancel) for the caller, and the taskbar button shows an error state while the form is open.
Imports System.Text
Imports System.Net
Imports System.Globalization
Imports System.Reflection
Imports Microsoft.AppCenter.Crashes
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Microsoft.WindowsAPICodePack.Dialogs


Public Class CrashForm

    Private crashException As Exception
    Private analytics As Boolean

    ''' <summary>
    ''' The fields are set before InitializeComponent. The Load handler dereferences the exception,
    ''' so it must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal ex As Exception, ByVal analyticsBool As Boolean)

        crashException = ex
        analytics = analyticsBool
        InitializeComponent()

    End Sub

    Private Sub CrashForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Adds the full typed version to the title set in the designer.
        Me.Text = Me.Text & " " & PublicFcts.GetFullVerboseTypedVersion()

        KryptonTextBoxException.Text = crashException.Message
        KryptonTextBoxApp.Text = My.Application.Info.ProductName
        KryptonTextBoxVersion.Text = PublicFcts.GetFullLongTypedVersion()
        KryptonTextBoxRegion.Text = My.Computer.Info.InstalledUICulture.ToString
        ' Invariant culture keeps this date independent of the user's locale. The report writes
        ' its own time in a fixed day-first format instead.
        KryptonTextBoxDate.Text = DateTime.Now.ToString(CultureInfo.InvariantCulture)
        KTextBoxEmail.Text = Options.Instance.EmailCrash

        KryptonTextBoxExType.Text = crashException.GetType.ToString()
        KryptonTextBoxExMessage.Text = crashException.Message.ToString
        ' With an inner exception, the inner exception's full ToString (type, message and its own
        ' trace) comes first. The outer stack trace follows on a new line.
        If crashException.InnerException IsNot Nothing Then
            KryptonTextBoxExStackTrace.Text = String.Format("{0}" & vbCrLf & "{1}", crashException.InnerException.ToString, crashException.StackTrace.ToString)
        Else
            KryptonTextBoxExStackTrace.Text = crashException.StackTrace.ToString
        End If

        Dim asmName As AssemblyName
        Dim lv As ListViewItem
        ' Adds one row per loaded assembly: the name, then the version, then the build date from
        ' PublicFcts.AssemblyBuildDate.
        For Each asm As Reflection.Assembly In My.Application.Info.LoadedAssemblies
            asmName = asm.GetName
            lv = New ListViewItem(asmName.Name)
            lv.SubItems.Add(asmName.Version.ToString)
            lv.SubItems.Add(CStr(PublicFcts.AssemblyBuildDate(asm, False)))
            ListView1.Items.Add(lv)
        Next
        ' Ascending sort orders rows by their first column, the assembly name. The report later
        ' lists them in this order.
        ListView1.Sorting = SortOrder.Ascending
        ListView1.Sort()

        Dim Screenshot As Image
        Dim cap As New JDHSoftware.Krypton.Toolkit.Utils.ScreenCapture
        ' Load runs before the form is first displayed, so the capture shows the screen without
        ' this dialog.
        Screenshot = cap.CaptureScreen
        PictureBoxScreenshot.Image = Screenshot

        ' Sends the exception to crash tracking only when the caller enabled analytics.
        If analytics Then
            Crashes.TrackError(crashException)
        End If

        ' Opens on the general page whatever page the designer left selected.
        KryptonNavigator1.SelectedPage = KPageGeneral

    End Sub

    Private Sub KBtnClose_Click(sender As Object, e As EventArgs) Handles KBtnClose.Click
        DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    ''' <summary>
    ''' Lines are separated by "&lt;br/&gt;" instead of newlines. The clipboard and the upload get
    ''' the same string.
    ''' </summary>
    Private Function FormatExceptionToString() As String
        Dim report As New StringBuilder

        report.Append("<br/>Exception Information")
        report.Append("<br/>------------------------------------------------------------------------------")
        report.Append("<br/>Source       : " & crashException.Source.ToString.Trim())
        report.Append("<br/>Method       : " & crashException.TargetSite.Name.ToString())
        report.Append("<br/>" & "Type         : " & KryptonTextBoxExType.Text)
        report.Append("<br/>" & "Error        : " & KryptonTextBoxExMessage.Text)
        report.Append("<br/>" & "Stack Trace  : " & KryptonTextBoxExStackTrace.Text)
        report.Append("<br/>------------------------------------------------------------------------------")
        report.Append("<br/>Application Information")
        report.Append("<br/>------------------------------------------------------------------------------")
        ' This is the time the report is built, not the time the crash was shown.
        report.Append("<br/>Time         : " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"))
        report.Append("<br/>OS           : " & Environment.OSVersion.ToString())
        report.Append("<br/>Culture      : " & KryptonTextBoxRegion.Text)
        report.Append("<br/>Processors   : " & Environment.ProcessorCount.ToString())
        report.Append("<br/>Working Set  : " & Environment.WorkingSet.ToString())
        report.Append("<br/>Framework    : " & Environment.Version.ToString())

        ' Elapsed time since process start, in default TimeSpan form, e.g. 00:05:12.3456789.
        report.Append("<br/>Run Time     : " & (DateTime.Now - Process.GetCurrentProcess.StartTime).ToString)
        report.Append("<br/>------------------------------------------------------------------------------")
        report.Append("<br/>Loaded Assemblies")
        report.Append("<br/>------------------------------------------------------------------------------")

        ' Takes only the name and version columns. The build-date column is left out of the
        ' report.
        For Each item As ListViewItem In ListView1.Items
            report.Append("<br/>" & item.SubItems(0).Text & " - " & item.SubItems(1).Text)
        Next

        report.Append("<br/>==============================================================================")
        Return report.ToString()
    End Function

    ''' <summary>
    ''' Disposes the client first, so every completion releases it. Cancelled or failed uploads
    ''' return before e.Result is read, because reading Result throws when the upload errored.
    ''' </summary>
    Private Sub UploadValues_Completed(ByVal sender As Object, ByVal e As UploadValuesCompletedEventArgs)
        DirectCast(sender, WebClient).Dispose()
        If e.Cancelled OrElse e.Error IsNot Nothing Then
            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Error report could not be sent", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim result As String = System.Text.Encoding.ASCII.GetString(e.Result)
        ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Error report successfully sent", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub KryptonButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("In construction.")
    End Sub

    Private Sub KBtnCopy_Click(sender As Object, e As EventArgs) Handles KBtnCopy.Click
        Clipboard.SetDataObject(FormatExceptionToString())
    End Sub

    Private Sub KBtnIgnore_Click(sender As Object, e As EventArgs) Handles KBtnIgnore.Click
        DialogResult = Windows.Forms.DialogResult.Ignore
    End Sub

    Private Sub KDropBtnSendBug_Click(sender As Object, e As EventArgs) Handles KDropBtnSendBug.Click
        ' Uses the system proxy settings so the post goes through whatever proxy the machine is
        ' set up with.
        Dim ws As New WebClient()
        ws.Proxy = WebRequest.GetSystemWebProxy
        AddHandler ws.UploadValuesCompleted, AddressOf UploadValues_Completed

        ' The app setting CrashReportsUrl must hold an absolute URL, since a Uri is built from it
        ' below.
        Dim uriString = System.Configuration.ConfigurationManager.AppSettings("CrashReportsUrl")

        Dim postData As New Specialized.NameValueCollection
        postData.Add("app", KryptonTextBoxApp.Text)
        postData.Add("version", KryptonTextBoxVersion.Text)
        postData.Add("exception", FormatExceptionToString())
        postData.Add("secure", "YOUR_CRASH_REPORT_KEY")
        postData.Add("email", KTextBoxEmail.Text)
        postData.Add("msg", KryptonTextBoxUser.Text)

        ' The upload runs asynchronously, so the dialog stays responsive. UploadValues_Completed
        ' reports the outcome.
        ws.UploadValuesAsync(New Uri(uriString), "POST", postData)
    End Sub

    Private Sub CrashForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Any taskbar failure is swallowed so it cannot disrupt the crash dialog. FormClosing
        ' resets the state to NoProgress.
        Try

            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CrashForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try

            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CrashForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the dialog as Cancel, which is distinct from the Abort and Ignore
            ' buttons.
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub
End Class
