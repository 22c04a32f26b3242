''' <summary>
''' Six implicit values, Unknown as 0, then rising from Lowest 1 to Highest 5.
''' </summary>
Public Enum WishListPriority
    Unknown
    Lowest
    Low
    Normal
    High
    Highest
End Enum
