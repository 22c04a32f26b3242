' A user control that shows a game's or book's details as a local HTML page in a WebView2 browser.
' The constructor adds a browser that fills the control and starts asynchronous initialization.
' Until the browser's core exists, page loads do nothing. If the WebView2 runtime is missing, a
' panel appears with a link and a reload button that retries initialization.
Imports CollectionXT.Data
Imports Microsoft.Web.WebView2.Core

Public Class UCGameDetails

    Private browser As Microsoft.Web.WebView2.WinForms.WebView2

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The browser is created in code after InitializeComponent and is docked to fill the
        ' control.
        Me.browser = New Microsoft.Web.WebView2.WinForms.WebView2()
        browser.Dock = DockStyle.Fill
        Me.Controls.Add(Me.browser)


        ' This call is not awaited, so the constructor returns before the core is ready.
        InitializeAsync()
    End Sub

    Private Sub UCGameDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        browser.Visible = True
    End Sub

    Public Sub LoadLocalHTML(g As Game)
        If g IsNot Nothing Then
            g.ToHTMLFile(ComponentFactory.Krypton.Toolkit.KryptonManager.CurrentGlobalPalette.GetBackColor1(CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle), ComponentFactory.Krypton.Toolkit.PaletteState.Normal))
            LoadLocalHTML("file:///" + GetHTMLFolder(DataManager.Instance.CollectionType) + g.Id.ToString + ".html")
        End If
    End Sub

    Public Sub LoadLocalHTML(b As Book)
        If b IsNot Nothing Then
            LoadLocalHTML("file:///" + GetHTMLFolder(DataManager.Instance.CollectionType) + b.Id.ToString + ".html")
        End If
    End Sub

    Private Sub LoadLocalHTML(myURL As String)
        Try
            ' CoreWebView2 stays Nothing until InitializeAsync succeeds, so an early call is
            ' silently skipped.
            If browser.CoreWebView2 IsNot Nothing Then
                browser.CoreWebView2.Navigate(myURL)
            End If
        Catch ex As WebView2RuntimeNotFoundException
            DownloadWebView2()
        End Try
    End Sub

    Private Sub DownloadWebView2()
        KryptonPanelWebView2Needed.Visible = True
    End Sub

    Private Sub KBtnReload_Click(sender As Object, e As EventArgs) Handles KBtnReload.Click
        InitializeAsync()
    End Sub

    Private Sub KLinkLblWebView2_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles KLinkLblWebView2.LinkClicked
        ' The label's own text is used as the address to open.
        Process.Start(KLinkLblWebView2.Text)

    End Sub

    Private Async Sub InitializeAsync()
        Try
            ' A failure may still arrive wrapped in another exception, which is why the general
            ' Catch below looks at InnerException.
            Dim env As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(Nothing, GetApplicationDataFolder() + ".WebView2", Nothing)
            Await browser.EnsureCoreWebView2Async(env)
            ' This hides the runtime-needed panel after a successful retry from the reload button.
            KryptonPanelWebView2Needed.Visible = False
        Catch ex As WebView2RuntimeNotFoundException
            DownloadWebView2()
        Catch ex As Exception
            If ex.InnerException IsNot Nothing AndAlso TypeOf ex.InnerException Is WebView2RuntimeNotFoundException Then
                DownloadWebView2()
            Else
                MessageBox.Show(ex.Message)
            End If
        End Try
    End Sub

End Class
