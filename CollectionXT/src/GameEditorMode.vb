''' <summary>
''' Simple is 0, the default, and Detailed is 1.
''' </summary>
Public Enum GameEditorMode
    Simple
    Detailed
End Enum
