''' <summary>
''' OK is 0, the default; Error is bracketed because it is a VB keyword.
''' </summary>
Public Enum EnumAPIResult
    OK
    [Error]
End Enum
