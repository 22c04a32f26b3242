''' <summary>
''' Game is 0, the default for an unassigned collection type.
''' </summary>
Public Enum EnumCollectionType
    Game
    Book
    BoardGame
End Enum
