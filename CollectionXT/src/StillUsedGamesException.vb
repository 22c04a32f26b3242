''' <summary>
''' Exception that can report a game count; without one, NbGames stays zero.
''' </summary>
Public Class StillUsedGamesException
    Inherits Exception

    Public Property NbGames As Integer

    Public Sub New()
    End Sub

    Public Sub New(nb As Integer)
        NbGames = nb
    End Sub
End Class
