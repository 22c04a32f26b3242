Partial Class KryptonPageGameStatistics
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            RemoveHandler Me.UCGameStatistics().OnChartDataLoaded, AddressOf ChartDataLoaded
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
