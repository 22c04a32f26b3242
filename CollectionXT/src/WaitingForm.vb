Public Class WaitingForm
    Inherits SplashScreenFormBase

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(text As String)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LblText.Text = text
    End Sub

    ''' <summary>
    ''' Only the text is shown; typeMessage has no effect on this form.
    ''' </summary>
    Public Overrides Sub UdpateStatusText(Text As String, typeMessage As TypeOfMessage)
        LblText.Text = Text
    End Sub
End Class
