' Shows one third-party library's title, description and license and website links. Each property
' setter stores its value and pushes it straight into a label or tooltip, so assigning a property
' updates the display at once. Clicking a link opens the stored URL, and Load hides any link whose
' URL is empty. Load reads the stored fields, so the links must be assigned before the control
' first loads.
Imports System.ComponentModel

Public Class UCThirdLibrary


#Region "Properties"

    Private _description As String

    <Localizable(True)>
    Public Property Description As String
        Get
            Return _description
        End Get
        Set
            _description = Value
            KLblDescription.Text = _description
        End Set
    End Property

    Private _title As String

    <Localizable(True)>
    Public Property Title As String
        Get
            Return _title
        End Get
        Set
            _title = Value
            KLblTitle.Text = _title
        End Set
    End Property

    Private _licenseLink As String

    <Localizable(True)>
    Public Property LicenseLink As String
        Get
            Return _licenseLink
        End Get
        Set
            _licenseLink = Value
            ' The license URL itself becomes the hover text, but setting it after Load does not
            ' change whether the link is visible.
            KryptonToolTip1.SetToolTip(KLinkLblLicense, Value)
        End Set
    End Property

    Private _websiteLink As String

    <Localizable(True)>
    Public Property WebsiteLink As String
        Get
            Return _websiteLink
        End Get
        Set
            _websiteLink = Value
            KryptonToolTip1.SetToolTip(KlinkLblWebsite, Value)
        End Set
    End Property

#End Region

    Private Sub KlinkLblWebsite_LinkClicked(sender As Object, e As EventArgs) Handles KlinkLblWebsite.LinkClicked
        If Not String.IsNullOrEmpty(_websiteLink) Then
            ' The guard skips a Nothing or empty URL. Process.Start hands the string to the shell,
            ' which opens it with the default handler.
            Process.Start(_websiteLink)
        End If
    End Sub

    Private Sub KLinkLblLicense_LinkClicked(sender As Object, e As EventArgs) Handles KLinkLblLicense.LinkClicked
        If Not String.IsNullOrEmpty(_licenseLink) Then
            Process.Start(_licenseLink)
        End If
    End Sub

    Private Sub UCThirdLibrary_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Visibility is decided only here: for example, a LicenseLink of "" gives Visible False,
        ' and the link stays hidden even if a URL is assigned later.
        KLinkLblLicense.Visible = Not String.IsNullOrEmpty(_licenseLink)
        KlinkLblWebsite.Visible = Not String.IsNullOrEmpty(_websiteLink)
    End Sub
End Class
