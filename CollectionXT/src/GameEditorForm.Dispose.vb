' Stands in for GameEditorForm's missing Dispose (the designer part that held it is not in the first commit).
Partial Public Class GameEditorForm
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
