''' <summary>
''' Event data that hands one GamesDisplayCollection to handlers through a public field.
''' </summary>
Public Class GamesDisplayCollectionEventArgs
    Inherits EventArgs

    Public Display As GamesDisplayCollection

    Public Sub New(ByVal dis As GamesDisplayCollection)
        Display = dis
    End Sub

End Class
