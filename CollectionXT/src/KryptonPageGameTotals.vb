Imports ComponentFactory.Krypton.Navigator

''' <summary>
''' Builds a navigator page holding one totals control that fills the page, sets its localized text
''' and shared unique name, and exposes that control by reading back the page's first child.
''' </summary>
Public Class KryptonPageGameTotals
    Inherits KryptonPage


    Public Sub New()

        Me.ImageSmall = My.Resources.symbol_sum
        ' Text and title are looked up through LangManager keys, so both keys need entries.
        Me.Text = LangManager.Instance.GetString("KPTotalsText")
        Me.TextTitle = LangManager.Instance.GetString("KPTotalsTextTitle")
        Me.TextDescription = ""
        Me.ToolTipTitle = "Images View"
        ' The unique name comes from a shared StaticInfos constant.
        Me.UniqueName = StaticInfos.PAGETOTALS

        Dim totals As New UCGameTotals With {
            .Dock = DockStyle.Fill
        }

        ' UCGameTotals casts Controls(0), so the totals control must stay the first and only
        ' child.
        Controls.Clear()
        Controls.Add(totals)

    End Sub

    Public ReadOnly Property UCGameTotals As UCGameTotals
        Get
            Return CType(Me.Controls.Item(0), UCGameTotals)
        End Get
    End Property

End Class
