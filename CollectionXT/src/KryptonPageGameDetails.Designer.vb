Partial Class KryptonPageGameDetails
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

End Class
