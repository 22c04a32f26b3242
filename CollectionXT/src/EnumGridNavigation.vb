''' <summary>
''' ByTitle is pinned to 0 and ByPlatform follows as 1, matching the first two GamesNavigation
''' values.
''' </summary>
Public Enum EnumGridNavigation
    ByTitle = 0
    ByPlatform
End Enum
