''' <summary>
''' FirstVisible is 0, the default, and Random is 1.
''' </summary>
Public Enum EnumStartupGame
    FirstVisible
    Random
End Enum
