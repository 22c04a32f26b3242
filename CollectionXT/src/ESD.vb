''' <summary>
''' Explicit values 0 to 13 keep each member's stored number fixed even if members are reordered;
''' None is 0, the default.
''' </summary>
Public Enum ESD
    None = 0
    Steam = 1
    Origin = 2
    Uplay = 3
    XboxStore = 4
    PSN = 5
    BattleNet = 6
    GOG = 7
    NintendoEShop = 8
    Desura = 9
    IndieRoyale = 10
    IndieGameStand = 11
    HumbleBundle = 12
    EpicGames = 13
End Enum
