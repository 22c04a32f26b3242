''' <summary>
''' MainCover is 0 and so the default; AlternativeCover is 1.
''' </summary>
Public Enum EnumCoverType
    MainCover
    AlternativeCover
End Enum
