''' <summary>
''' Event data carrying a single GamesDisplayRelease to handlers in a public field.
''' </summary>
Public Class GamesDisplayReleaseEventArgs
    Inherits EventArgs
    Public DisplayRelease As GamesDisplayRelease

    Public Sub New(ByVal dis As GamesDisplayRelease)
        DisplayRelease = dis
    End Sub
End Class
