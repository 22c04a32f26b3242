' Wraps a UCGameThumbnailsView in a Krypton navigator page with image and text captions, and
' passes through its image list view, track bar and no-games label. The hosted view is the page's
' only child after the constructor runs, and the accessors below depend on it sitting at index 0.
Imports ComponentFactory.Krypton.Navigator

Public Class KryptonPageGameThumbnailView : Inherits KryptonPage
    Public Sub New()
        ImageSmall = My.Resources.photos
        Text = LangManager.Instance.GetString("KPThumbnailsText")
        TextTitle = LangManager.Instance.GetString("KPThumbnailsText")
        TextDescription = "Display the games inside thumbnails"
        ToolTipTitle = "Images View"
        UniqueName = StaticInfos.PAGEIMAGEVIEW

        Dim groupView = New UCGameThumbnailsView() With {
            .Dock = DockStyle.Fill
        }

        ' Clearing first guarantees the view lands at index 0, which the UCGameThumbnailsView
        ' property returns.
        Controls.Clear()
        Controls.Add(groupView)

        ' Same docking restrictions as the grid page: no drop-down entry, no close, no auto-hide.
        ClearFlags(KryptonPageFlags.DockingAllowDropDown Or KryptonPageFlags.DockingAllowClose Or KryptonPageFlags.DockingAllowAutoHidden)
    End Sub
    Public Function ImageListView() As Manina.Windows.Forms.ImageListView
        Return UCGameThumbnailsView.ImageListView
    End Function
    Public Function TrackBar() As ComponentFactory.Krypton.Toolkit.KryptonTrackBar
        Return UCGameThumbnailsView.TrackBar
    End Function
    Public Sub SetNoGamesLabelVisible(visible As Boolean)
        UCGameThumbnailsView.NoGamesLabel.Visible = visible
    End Sub
    Public ReadOnly Property UCGameThumbnailsView As UCGameThumbnailsView
        Get
            ' Implicitly converted to UCGameThumbnailsView; a different control at index 0 would
            ' fail here at run time.
            Return Controls(0)
        End Get
    End Property
End Class
