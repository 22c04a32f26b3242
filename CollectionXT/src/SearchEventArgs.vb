''' <summary>
''' Event data holding the search text given to its constructor.
''' </summary>
Public Class SearchEventArgs
    Inherits EventArgs

    Public searchString As String

    Public Sub New(ByVal s As String)
        searchString = s
    End Sub
End Class
