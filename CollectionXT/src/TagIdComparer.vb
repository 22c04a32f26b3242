Public Class TagIdComparer
    Implements IEqualityComparer(Of Tag)
    ''' <summary>
    ''' Tags match on Id alone, and GetHashCode hashes the same Id, so hashing agrees with Equals.
    ''' </summary>
    Public Overloads Function Equals(ByVal a As Tag, ByVal b As Tag) As Boolean Implements IEqualityComparer(Of Tag).Equals
        Return a.Id.Equals(b.Id)
    End Function

    Public Overloads Function GetHashCode(ByVal a As Tag) As Integer Implements IEqualityComparer(Of Tag).GetHashCode
        Return a.Id.GetHashCode()
    End Function
End Class
