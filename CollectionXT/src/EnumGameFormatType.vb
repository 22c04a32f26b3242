''' <summary>
''' Physical is 0, the default value, and Digital is 1.
''' </summary>
Public Enum EnumGameFormatType
    Physical
    Digital
End Enum
