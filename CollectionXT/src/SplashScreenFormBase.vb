Public Class SplashScreenFormBase

    Sub New()
        InitializeComponent()
    End Sub

    Private CloseSplashScreenFlag As Boolean = False
    Private Delegate Sub SplashShowDelegate(ByVal Text As String)
    ''' <summary>
    ''' Affiche l'écran de démarrage dans un thread séparé par rapport au thread principal
    ''' en passant par un mécanisme d'appel du thread interface (this.BeginInvoke)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowSplashScreen()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SplashShowDelegate(AddressOf ShowSplashScreen))
        Else
            ' Application.Run starts a message loop on the calling thread and blocks until this
            ' form closes, so callers must run this on a thread of its own.
            Me.Show()
            System.Windows.Forms.Application.Run(Me)
        End If
    End Sub

    Private Delegate Sub SplashCloseDelegate()
    ''' <summary>
    ''' Si l'écran de démarrage est affichée en thread séparé (notre cas), ne peut pas faire Me.Close directement;
    ''' procédure d'appel via le thread interface (this.BeginInvoke) pour le fermer
    ''' </summary>
    ''' <remarks>A partir de .NET 2.0</remarks>
    Public Sub CloseSplashScreen()
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SplashCloseDelegate(AddressOf Me.CloseSplashScreen))
        Else
            ' The flag must be set before Close, since the closing check cancels any close while
            ' it is False.
            Me.CloseSplashScreenFlag = True
            Me.Close()
            ' After Dispose this instance cannot be shown again; a new splash needs a new form.
            Me.Dispose()
        End If
    End Sub

    Private Sub SplashForm_FormClosing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close that came through CloseSplashScreen is let through; any other is cancelled,
        ' so the splash stays up until loading ends.
        If Me.CloseSplashScreenFlag = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Donne le texte du fichier en cours de traitement
    ''' </summary>
    ''' <param name="Text">Texte en cours de traitement</param>
    Overridable Sub UdpateStatusText(ByVal Text As String, ByVal typeMessage As TypeOfMessage)
        ' Derived splash forms must override this; the base version always throws.
        Throw New NotImplementedException("You didn't override me!")
    End Sub

End Class
