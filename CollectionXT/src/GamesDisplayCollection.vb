''' <summary>
''' Four implicit values, All as 0 through InOrder as 3, in declaration order.
''' </summary>
Public Enum GamesDisplayCollection
    All
    CollectionOnly
    WishlistOnly
    InOrder
End Enum
