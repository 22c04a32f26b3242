''' <summary>
''' ColumnCollectionStatus is 0 and ColumnName is 1, matching the first two GamesColumn values.
''' </summary>
Public Enum EnumGridBookColumn
    ColumnCollectionStatus
    ColumnName
End Enum
