''' <summary>
''' Startup splash form that picks a French or English background from the language manager, shows
''' the long version string and shows a status line coloured by message type. UdpateStatusText can
''' be called from any thread: off the UI thread it re-posts itself with BeginInvoke before touching
''' the label.
''' </summary>
Public Class SplashScreenForm

#Region "Fields"
    Private CloseSplashScreenFlag As Boolean = False
#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
        ' ToLowerInvariant makes the test case-insensitive; any language but fr gets the English
        ' image.
        If LangManager.Instance.GetTwoLetterISOLanguageName.ToLowerInvariant = "fr" Then
            Me.BackgroundImage = My.Resources.CollectionXTPCSplashScreen_v3_fr
        Else
            Me.BackgroundImage = My.Resources.CollectionXTPCSplashScreen_v3_en
        End If

        LblVersion.BackColor = Color.Transparent
        LblVersion.Text = PublicFcts.GetLongVersion()

        label1.BackColor = Color.Transparent
    End Sub

    ''' <summary>
    ''' Same setup as the parameterless constructor, plus an initial status text.
    ''' </summary>
    Public Sub New(ByVal text As String)
        InitializeComponent()
        If LangManager.Instance.GetTwoLetterISOLanguageName.ToLowerInvariant = "fr" Then
            Me.BackgroundImage = My.Resources.CollectionXTPCSplashScreen_v3_fr
        Else
            Me.BackgroundImage = My.Resources.CollectionXTPCSplashScreen_v3_en
        End If
        LblVersion.BackColor = Color.Transparent
        LblVersion.Text = PublicFcts.GetLongVersion()

        label1.BackColor = Color.Transparent
        label1.Text = text
    End Sub

#End Region

    Private Delegate Sub SplashCloseDelegate()
    Private Delegate Sub SplashShowDelegate(ByVal Text As String)

    Private Delegate Sub StringParameterWithStatusDelegate(ByVal Text As String, ByVal tom As TypeOfMessage)
    Public Overrides Sub UdpateStatusText(ByVal Text As String, ByVal typeMessage As TypeOfMessage)
        If Me.InvokeRequired Then
            ' BeginInvoke only queues the call, so the caller does not wait for the label to
            ' change.
            Me.BeginInvoke(New StringParameterWithStatusDelegate(AddressOf UdpateStatusText), Text, typeMessage)
        Else
            ' Any other TypeOfMessage value keeps the previous colour but still replaces the text.
            Select Case typeMessage
                Case TypeOfMessage.Normal
                    Me.label1.ForeColor = Color.White
                Case TypeOfMessage.Error
                    Me.label1.ForeColor = Color.Red
                Case TypeOfMessage.Warning
                    Me.label1.ForeColor = Color.Yellow
                Case TypeOfMessage.Success
                    Me.label1.ForeColor = Color.Green
            End Select
            Me.label1.Text = Text
        End If
    End Sub

End Class
