''' <summary>
''' A navigator page holding one UCGameDisplay docked to fill it, with a localized caption and the
''' unique name StaticInfos.PAGEDISPLAY. Controls is cleared before the add, so that control is the
''' first child, which the UCGameDisplay property returns.
''' </summary>
Public Class KryptonPageDisplay
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

    Sub New()
        ImageSmall = My.Resources.system
        Text = LangManager.Instance.GetString("KPDisplayText")
        TextTitle = LangManager.Instance.GetString("KPDisplayText")
        TextDescription = ""
        ToolTipTitle = ""
        UniqueName = StaticInfos.PAGEDISPLAY

        Dim UCGameDisplay As New UCGameDisplay
        UCGameDisplay.Dock = DockStyle.Fill
        Controls.Clear()
        Controls.Add(UCGameDisplay)
    End Sub

    Public ReadOnly Property UCGameDisplay As UCGameDisplay
        Get
            Return Controls(0)
        End Get
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
    End Sub
End Class
