''' <summary>
''' A navigator page with fixed English "Navigation" captions, holding one UCGameNavigation docked
''' to fill it. The UCGameNavigation property reads the first child control, and TreeView reaches
''' through it to its KryptonTreeView1.
''' </summary>
Public Class KryptonPageNavigation
    Inherits ComponentFactory.Krypton.Navigator.KryptonPage

    Sub New()
        ImageSmall = My.Resources.compass
        Text = "Navigation"
        TextTitle = "Navigation"
        TextDescription = ""
        ToolTipTitle = "Navigation"
        UniqueName = StaticInfos.PAGENAVIGATION

        Dim UCGameNavigation As New UCGameNavigation
        UCGameNavigation.Dock = DockStyle.Fill
        Controls.Clear()
        Controls.Add(UCGameNavigation)
    End Sub

    Public ReadOnly Property UCGameNavigation As UCGameNavigation
        Get
            Return Me.Controls.Item(0)
        End Get
    End Property

    Public Function TreeView() As ComponentFactory.Krypton.Toolkit.KryptonTreeView
        Return Me.UCGameNavigation.KryptonTreeView1
    End Function
End Class
