''' <summary>
''' Two ImportParameters subclasses whose constructors preset an import through the Steam or Xbox
''' API service. The preset turns platform update off, sets IdPlatform to -1, turns provider refresh
''' on and uses GameProviders.None. The Steam variant adds a profile id, empty by default, and
''' UpdateSteamTag, true by default.
''' </summary>
Public Class SteamImportParameters
    Inherits ImportParameters

    Private _SteamProfileId As String = String.Empty
    Property SteamProfileId() As String
        Get
            Return _SteamProfileId
        End Get
        Set(ByVal value As String)
            _SteamProfileId = value
        End Set
    End Property

    Private _UpdateSteamTag As Boolean = True
    Property UpdateSteamTag() As Boolean
        Get
            Return _UpdateSteamTag
        End Get
        Set(ByVal value As Boolean)
            _UpdateSteamTag = value
        End Set
    End Property

    Sub New()
        UpdatePlatform = False
        IdPlatform = -1
        UpdateDataFromProvider = True
        Provider = CollectionXT.Parsers.Providers.GameProviders.None
        ImportService = EnumGamesImportService.SteamAPI
    End Sub


End Class

''' <summary>
''' Adds no settings beyond the Xbox preset.
''' </summary>
Public Class XboxImportParameters
    Inherits ImportParameters

    Sub New()
        UpdatePlatform = False
        IdPlatform = -1
        UpdateDataFromProvider = True
        Provider = CollectionXT.Parsers.Providers.GameProviders.None
        ImportService = EnumGamesImportService.XboxAPI
    End Sub

End Class
