''' <summary>
''' Runs an OneDrive sign-in inside an embedded web browser. On load it navigates to the supplied
''' URI, if one was given. After each completed navigation it asks the supplied OneDriveGraphApi
''' whether the new URL carries an authorization token. When it does, the form awaits the token
''' exchange and logs only whether the access and refresh tokens arrived and until when the access
''' token is valid. It then stores the refresh token in the shared Options instance, saves it, and
''' sets DialogResult to OK, so a modal form closes. Pages without a token, or an exchange that
''' yields no access token, leave the form open.
''' </summary>
Public Class OneDriveWebBrowser
    Private url As Uri
    Public oneDriveAPI As KoenZomers.OneDrive.Api.OneDriveGraphApi
    Public refreshToken As String

    Public Sub New(url As Uri, api As KoenZomers.OneDrive.Api.OneDriveGraphApi)

        ' This call is required by the designer.
        InitializeComponent()

        Me.url = url
        oneDriveAPI = api
    End Sub

    Private Sub OneDriveWebBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not url Is Nothing Then
            WebBrowser1.Navigate(url)
        End If
    End Sub

    Private Async Sub WebBrowser1_NavigatedAsync(sender As Object, e As WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        If Not String.IsNullOrEmpty(oneDriveAPI.GetAuthorizationTokenFromUrl(e.Url.ToString)) Then
            Await oneDriveAPI.GetAccessToken()
            If oneDriveAPI.AccessToken IsNot Nothing Then
                Logging.Instance.Log("AccessToken : " & If(String.IsNullOrEmpty(oneDriveAPI.AccessToken.AccessToken), "missing", "received"), log4net.Core.Level.Debug, Nothing)
                Logging.Instance.Log("RefreshToken : " & If(String.IsNullOrEmpty(oneDriveAPI.AccessToken.RefreshToken), "missing", "received"), log4net.Core.Level.Debug, Nothing)
                Logging.Instance.Log("AccessTokenValidUntil : " & If(oneDriveAPI.AccessTokenValidUntil.HasValue,
                                                         oneDriveAPI.AccessTokenValidUntil.Value.ToString("dd-MM-yyyy HH:mm:ss"),
                                                         "Not valid"), log4net.Core.Level.Debug, Nothing)
                Options.Instance.OneDriveRefreshToken = oneDriveAPI.AccessToken.RefreshToken
                Options.Instance.Save()

                DialogResult = DialogResult.OK
            End If
        End If
    End Sub

End Class
