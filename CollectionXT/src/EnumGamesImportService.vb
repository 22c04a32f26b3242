''' <summary>
''' Two values, SteamAPI as 0, the default, and XboxAPI as 1.
''' </summary>
Public Enum EnumGamesImportService
    SteamAPI
    XboxAPI
End Enum
