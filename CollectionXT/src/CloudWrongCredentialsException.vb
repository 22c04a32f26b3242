''' <summary>
''' Exception with no message or extra data; callers tell it apart only by its type.
''' </summary>
Public Class CloudWrongCredentialsException
    Inherits Exception

    Public Sub New()
    End Sub

End Class
