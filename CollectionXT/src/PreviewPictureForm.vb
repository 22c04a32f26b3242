' Stands in for PreviewPictureForm (missing): shows a picture zoomed to fit the window.
Public Class PreviewPictureForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    Private ReadOnly PictureBoxPreview As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

    Public Sub New(img As Image)
        Text = StaticInfos.PRODUCT_NAME
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        ' The caller disposes the image after the dialog, so the box shows it without owning it.
        PictureBoxPreview.Image = img
        Dim area = Screen.PrimaryScreen.WorkingArea
        ClientSize = New Size(Math.Min(img.Width, area.Width * 9 \ 10), Math.Min(img.Height, area.Height * 9 \ 10))
        Controls.Add(PictureBoxPreview)
        AddHandler PictureBoxPreview.Click, Sub() Close()
        AddHandler KeyDown, Sub(s, e) If e.KeyCode = Keys.Escape Then Close()
    End Sub
End Class
