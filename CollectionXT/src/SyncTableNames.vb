''' <summary>
''' Games is 0 and Platforms is 1, numbered in declaration order.
''' </summary>
Public Enum SyncTableNames
    Games
    Platforms
End Enum
