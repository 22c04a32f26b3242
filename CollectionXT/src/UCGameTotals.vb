''' <summary>
''' Shows collection totals taken from the shared DataManager. UpdateCheckBoxDepend copies the
''' stored TotalDependFilters flag into the checkbox. Any change to the checkbox writes the flag
''' back and raises NeedRefreshTotals, and this includes a change made by UpdateCheckBoxDepend
''' itself. RefreshTotals formats costs as currency and hours with the localized time-span format.
''' It shows the not-played and digital counts as percentages of the games in the intelligent game
''' list. These divisions are floating-point, so an empty list gives NaN or infinity instead of an
''' exception.
''' </summary>
Public Class UCGameTotals

    Private Sub UCGameTotals_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Sub UpdateCheckBoxDepend()
        KCheckBoxDepend.Checked = DataManager.Instance.TotalDependFilters
    End Sub

    Private Sub KCheckBoxDepend_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxDepend.CheckedChanged
        DataManager.Instance.TotalDependFilters = KCheckBoxDepend.Checked
        EventsSingleton.Instance.NeedRefreshTotals(sender, Nothing)
    End Sub

    Public Sub RefreshTotals()

        ' The whole part becomes hours and the fractional part times 60 becomes minutes, e.g.
        ' 12.5 gives 12 h 30 min.
        TotalHours.Value = New TimeSpan(CInt(Fix(DataManager.Instance.TotalHours)), CInt((DataManager.Instance.TotalHours - Fix(DataManager.Instance.TotalHours)) * 60), 0).ToString(LangManager.Instance.GetString("GridFormatTimeSpan"))
        TotalInitalCost.Value = DataManager.Instance.TotalInitialCost.ToString("C")
        TotalRealCost.Value = DataManager.Instance.TotalRealCost.ToString("C")
        TotalAvgPrice.Value = DataManager.Instance.TotalAvgPrice.ToString("C")
        TotalAvgPriceHour.Value = DataManager.Instance.TotalAvgPricePerHour.ToString("C")
        TotalGamesOwned.Value = DataManager.Instance.TotalGamesOwned.ToString()
        Dim notPlayed = DataManager.Instance.TotalGamesOwned - DataManager.Instance.TotalGamesPlayed
        Dim count = DataManager.Instance.IntelligentList(EnumCollectionType.Game).Cast(Of Game).Count()

        TotalGamesNotPlayed.Value = String.Format("{0} ({1})", notPlayed.ToString(), (notPlayed / count).ToString("P"))

        TotalDigital.Value = (DataManager.Instance.TotalDigital / count).ToString("P")

    End Sub
End Class
