''' <summary>
''' All is 0, Current is 1 and Future is 2, so All is the default.
''' </summary>
Public Enum GamesDisplayRelease
    All
    Current
    Future
End Enum
