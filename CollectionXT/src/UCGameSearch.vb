''' <summary>
''' Holds two private event handlers, one taking EventArgs and one taking KeyPressEventArgs; neither
''' changes any state.
''' </summary>
Public Class UCGameSearch

    Private Sub BtnSpecErasSearchBox_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub KTextBoxSearch_KeyPress(sender As Object, e As KeyPressEventArgs)
    End Sub

End Class
