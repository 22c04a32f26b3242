''' <summary>
''' Seven implicit values, Developers as 0 through Formats as 6, in declaration order.
''' </summary>
Public Enum EnumDataList
    Developers
    Publishers
    Platforms
    Stores
    Genres
    Tags
    Formats
End Enum
