''' <summary>
''' Treats PriceHistory records as equal when their Id values match, and hashes by Id. Hash-based
''' sets and Distinct therefore keep one record per Id.
''' </summary>
Public Class PriceHistoryComparer
    Implements IEqualityComparer(Of PriceHistory)

    Public Overloads Function Equals(x As PriceHistory, y As PriceHistory) As Boolean Implements IEqualityComparer(Of PriceHistory).Equals
        Return x.Id.Equals(y.Id)
    End Function

    Public Overloads Function GetHashCode(obj As PriceHistory) As Integer Implements IEqualityComparer(Of PriceHistory).GetHashCode
        Return obj.Id.GetHashCode()
    End Function
End Class
