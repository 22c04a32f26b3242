Partial Class KryptonPageNavigation
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

End Class
