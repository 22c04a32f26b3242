''' <summary>
''' Four implicit values, Normal 0 through Error 3; Error is bracketed as a VB keyword.
''' </summary>
Public Enum TypeOfMessage
    Normal
    Success
    Warning
    [Error]
End Enum
