' Orders chart data points by the game status each axis label maps back to, rather than by the
' label text.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class CustomStatsStatusComparer
    Implements IComparer(Of DataPoint)

    Private Function Compare(x As DataPoint, y As DataPoint) As Integer Implements IComparer(Of DataPoint).Compare
        ' Both labels go through the shared DataManager instance, so the order is that of the
        ' returned values' CompareTo.
        Return DataManager.Instance.GetEnumGameStatusFromLocalizedText(x.AxisLabel).CompareTo(DataManager.Instance.GetEnumGameStatusFromLocalizedText(y.AxisLabel))
    End Function
End Class
