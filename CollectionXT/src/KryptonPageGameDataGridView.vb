' Hosts a UCGameDataGridView as a docked Krypton navigator page, setting its localized title and
' tooltip texts and exposing the hosted grid and no-games label to callers. The accessors read the
' control at index 0, so the constructor's clear-then-add order is what makes those lookups valid.
Imports ComponentFactory.Krypton.Navigator
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid

Public Class KryptonPageGameDataGridView : Inherits KryptonPage
    Public Sub New()
        ImageSmall = My.Resources.text_list_bullets
        Text = LangManager.Instance.GetString("KPDataGridText")
        TextTitle = LangManager.Instance.GetString("KPDataGridTextTitle")
        TextDescription = "Display the games inside a grid"
        ToolTipTitle = "List"
        ToolTipBody = "Display your games in a grid with sorting and grouping capabilities"
        UniqueName = StaticInfos.PAGEDATAGRIDVIEW

        Dim groupView = New UCGameDataGridView With {.Dock = DockStyle.Fill}
        ' Clearing before adding guarantees the grid view is the only child and sits at index 0,
        ' which SetNoGamesLabelVisible and the UCGameDataGridView property both rely on.
        Controls.Clear()
        Controls.Add(groupView)

        ' Removing these flags keeps the page from being offered in a docking drop-down, closed,
        ' or auto-hidden.
        ClearFlags(KryptonPageFlags.DockingAllowDropDown Or KryptonPageFlags.DockingAllowClose Or KryptonPageFlags.DockingAllowAutoHidden)
    End Sub
    Public ReadOnly Property Grid As KryptonOutlookGrid
        Get
            Return UCGameDataGridView.Grid
        End Get
    End Property
    Public Sub SetNoGamesLabelVisible(visible As Boolean)
        ' Casts the first child; any other control placed at index 0 would make this cast throw at
        ' run time.
        CType(Controls(0), UCGameDataGridView).NoGamesLabel.Visible = visible
    End Sub
    Public ReadOnly Property UCGameDataGridView As UCGameDataGridView
        Get
            Return Controls(0)
        End Get
    End Property
End Class
