Namespace Global.CollectionXT
    ''' <summary>
    ''' Game is 0, the default for an unassigned collection type. It lives here so that the data
    ''' layer's folder and layout helpers can name it.
    ''' </summary>
    Public Enum EnumCollectionType
        Game
        Book
        BoardGame
    End Enum
End Namespace
