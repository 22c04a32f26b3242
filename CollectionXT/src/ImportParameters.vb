' Abstract base holding the settings shared by game imports: target platform, provider data
' refresh and import service.
Imports CollectionXT.Parsers

Public MustInherit Class ImportParameters


    Public Property UpdatePlatform As Boolean
    Public Property IdPlatform As Integer
    Public Property UpdateDataFromProvider As Boolean
    Public Property Provider As Providers.GameProviders
    Public Property ImportService As EnumGamesImportService

End Class
