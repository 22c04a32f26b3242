'http://msdn.microsoft.com/en-us/library/ms132151.aspx
Public Class GenreIdComparer
    Implements IEqualityComparer(Of Genre)
    ''' <summary>
    ''' Genres are equal when their Ids match; every other field is ignored.
    ''' </summary>
    Public Overloads Function Equals(ByVal a As Genre, ByVal b As Genre) As Boolean Implements IEqualityComparer(Of Genre).Equals
        Return a.Id.Equals(b.Id)
    End Function

    ''' <summary>
    ''' Hashes only the Id, which keeps it consistent with Equals.
    ''' </summary>
    Public Overloads Function GetHashCode(ByVal a As Genre) As Integer Implements IEqualityComparer(Of Genre).GetHashCode
        Return a.Id.GetHashCode()
    End Function
End Class
