''' <summary>
''' Eighteen implicit values, ByPlatform as 0 through ByFormatType as 17, numbered in declaration
''' order, so inserting a member renumbers every later one.
''' </summary>
Public Enum GamesStatistics
    ByPlatform
    ByYearRelease
    ByYearReleaseAndPlatform
    ByYearReleaseAndPlatformCumulative
    ByYearPurchase
    ByYearPurchaseAndPlatform
    ByYearPurchaseAndPlatformCumulative
    ByStore
    ByGenre
    ByTag
    ByStatus
    ByESD
    MoneySpentPerYear
    MoneySpentPerPlatform
    PricePerHourPerPlatform
    TimePlayedPerPlatform
    ByFormat
    ByFormatType
End Enum
