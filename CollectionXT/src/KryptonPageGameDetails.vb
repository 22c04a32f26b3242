''' <summary>
''' A navigator page holding one UCGameDetails docked to fill it, with localized captions and the
''' unique name StaticInfos.PAGEDETAILS. Clearing Controls before the add keeps that control at
''' index 0, where the UCGameDetails property reads it.
''' </summary>
Public Class KryptonPageGameDetails
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

    Sub New()
        ImageSmall = My.Resources.cd_information_16
        Text = LangManager.Instance.GetString("KPDetailsText")
        TextTitle = LangManager.Instance.GetString("KPDetailsText")
        TextDescription = "Display the game details"
        ToolTipTitle = LangManager.Instance.GetString("KPDetailsText")
        UniqueName = StaticInfos.PAGEDETAILS

        Dim UCGameDetails As New UCGameDetails
        UCGameDetails.Dock = DockStyle.Fill
        Controls.Clear()
        Controls.Add(UCGameDetails)
    End Sub

    Public ReadOnly Property UCGameDetails As UCGameDetails
        Get
            Return Controls(0)
        End Get
    End Property
End Class
