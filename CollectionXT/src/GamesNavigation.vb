''' <summary>
''' Nine implicit values, ByTitle 0 through ByESD 8; the first two match EnumGridNavigation's
''' numbers.
''' </summary>
Public Enum GamesNavigation
    ByTitle
    ByPlatform
    ByReleaseYear
    ByPurchaseYear
    ByTag
    ByStatus
    ByStore
    ByGenre
    ByESD
End Enum
