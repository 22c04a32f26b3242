''' <summary>
''' Twenty implicit values numbered 0 to 19 in declaration order, ColumnCollectionStatus as 0 and
''' ColumnName as 1, so inserting a member renumbers every later one.
''' </summary>
Public Enum GamesColumn
    ColumnCollectionStatus
    ColumnName
    ColumnReleaseDate
    ColumnPurchaseDate
    ColumnPurchasePrice
    ColumnPlatform
    ColumnPriority
    ColumnStore
    ColumnPublisher
    ColumnDeveloper
    ColumnGenre
    ColumnTag
    ColumnStatus
    ColumnProfitability
    ColumnTimePlayed
    ColumnPricePerHour
    ColumnESD
    ColumnRating
    ColumnFormat
    ColumnFormatType
End Enum
