''' <summary>
''' Event data passing one GamesNavigation value to handlers through a public field.
''' </summary>
Public Class GamesNavigationEventArgs
    Inherits EventArgs
    Public Navigation As GamesNavigation

    Public Sub New(ByVal nav As GamesNavigation)
        Navigation = nav
    End Sub
End Class
