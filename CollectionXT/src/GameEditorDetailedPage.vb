''' <summary>
''' Four implicit values, Main as 0 through PriceHistory as 3, in declaration order.
''' </summary>
Public Enum GameEditorDetailedPage
    Main
    Personal
    Comments
    PriceHistory
End Enum
