''' <summary>
''' Event data carrying one EnumCoverType value in a public field.
''' </summary>
Public Class TypeCoverEventArgs
    Inherits EventArgs

    Public typeCover As EnumCoverType

    Public Sub New(ByVal t As EnumCoverType)
        typeCover = t
    End Sub

End Class
