Partial Class KryptonPageDisplay
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

End Class
