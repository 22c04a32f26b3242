Public NotInheritable Class SplashScreenManager

    '''''''''''''''''''''''''''''''
    '' VARIABLES
    Private Shared formBase As SplashScreenFormBase = Nothing
    Private Shared typeSplash As TypeOfSplash
    Private Shared initText As String

    '''''''''''''''''''''''''''''''
    '' IMPLEMENTATION
    '''''''''''''''''''''''''''''''
    Public Shared Sub ShowForm(ByVal type As TypeOfSplash, Optional text As String = "")
        ' Both values are stored before the thread starts because the parameterless ShowForm reads
        ' them from these shared fields, not from arguments.
        typeSplash = type
        initText = text
        ' While a form exists, a new call only overwrites the type and text. No second form is
        ' shown.
        If formBase Is Nothing Then
            Dim splashThread As New Threading.Thread(New Threading.ThreadStart(AddressOf SplashScreenManager.ShowForm))
            ' As a background thread, the splash thread does not keep the process alive after the
            ' main form exits.
            splashThread.IsBackground = True
            splashThread.Start()
            ' CloseSplashScreen and UdpateStatusText hand their calls to the splash thread, so they
            ' wait until that thread has created the form and owns its handle.
            Threading.SpinWait.SpinUntil(Function() formBase IsNot Nothing AndAlso formBase.InvokeRequired)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the splash thread, so the form is created and owned there.
    ''' </summary>
    Private Shared Sub ShowForm()
        Select Case typeSplash
            Case TypeOfSplash.SplashForm
                formBase = New SplashScreenForm(initText)
                formBase.ShowSplashScreen()
            Case TypeOfSplash.WaitForm
                formBase = New WaitingForm(initText)
                formBase.ShowSplashScreen()
        End Select
    End Sub

    ''' <summary>
    ''' Close splash screen. It can be called from any thread.
    ''' </summary>
    Public Shared Sub CloseSplashScreen()

        If formBase IsNot Nothing Then
            formBase.CloseSplashScreen()
            formBase = Nothing
        End If
    End Sub

    Public Shared Sub UdpateStatusText(ByVal Text As String, ByVal tom As CollectionXT.TypeOfMessage)
        ' Status text reaches only the splash form. A waiting form ignores it.
        If formBase IsNot Nothing AndAlso typeSplash = TypeOfSplash.SplashForm Then
            formBase.UdpateStatusText(Text, tom)
        End If
    End Sub

End Class
