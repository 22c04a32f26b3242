''' <summary>
''' Four implicit values numbered 0 to 3 in declaration order, with EpicGog as the default.
''' </summary>
Public Enum EnumRatio
    EpicGog
    DVD
    IGDB
    Steam
End Enum
