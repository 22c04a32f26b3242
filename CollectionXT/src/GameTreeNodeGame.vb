''' <summary>
''' A navigation tree node that stands for one game; its Tag holds the game's Id.
''' </summary>
Public Class GameTreeNodeGame
    Inherits ComponentFactory.Krypton.Toolkit.KryptonTreeNode
End Class
