''' <summary>
''' Declares an empty class with no members or base type beyond Object.
''' </summary>
Public Class RenderFlatToolstrip

End Class
