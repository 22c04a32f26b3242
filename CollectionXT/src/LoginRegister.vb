''' <summary>
''' LOGIN is 0, the default, and REGISTER is 1.
''' </summary>
Public Enum LoginRegister
    LOGIN
    REGISTER
End Enum
