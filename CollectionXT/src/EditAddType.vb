''' <summary>
''' Two values, ADD as 0 and EDIT as 1, so ADD is the default.
''' </summary>
Public Enum EditAddType
    ADD
    EDIT
End Enum
