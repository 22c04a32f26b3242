' Stands in for AboutForm (missing): the program's name and version, and an OK button.
Public Class AboutForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' The two labels and the button are created with the form and added to Controls at the end of
    ''' the constructor, so their positions below are relative to the 320 by 130 client area.
    ''' </summary>
    Friend WithEvents KLblName As New ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLblVersion As New ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnOk As New ComponentFactory.Krypton.Toolkit.KryptonButton

    Public Sub New()
        Text = "About " & StaticInfos.PRODUCT_NAME
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 130)
        KLblName.Values.Text = StaticInfos.PRODUCT_NAME
        KLblName.SetBounds(20, 15, 280, 30)
        ' The font is built from the form's own font family at 14 points bold, so the name follows
        ' whatever family the form uses.
        KLblName.Font = New Font(Font.FontFamily, 14, FontStyle.Bold)
        KLblVersion.Values.Text = PublicFcts.GetFullVerboseTypedVersion()
        KLblVersion.SetBounds(20, 50, 280, 22)
        KBtnOk.Values.Text = "OK"
        ' With DialogResult set, clicking the button closes a form shown through ShowDialog and
        ' returns OK.
        KBtnOk.DialogResult = DialogResult.OK
        KBtnOk.SetBounds(220, 90, 80, 28)
        Controls.AddRange({KLblName, KLblVersion, KBtnOk})
        AcceptButton = KBtnOk
        ' Accept and Cancel are the same button, so both Enter and Escape close the dialog with
        ' OK.
        CancelButton = KBtnOk
    End Sub
End Class
