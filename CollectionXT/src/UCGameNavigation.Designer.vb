<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameNavigation
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameNavigation))
        Me.KryptonTreeView1 = New ComponentFactory.Krypton.Toolkit.KryptonTreeView()
        Me.ImageListTreeview = New System.Windows.Forms.ImageList(Me.components)
        Me.KContextMenuTreeview = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
        Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
        Me.KCtxTreeViewCreateFilter = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonComboBoxNav = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonComboBoxNav, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonTreeView1
        '
        resources.ApplyResources(Me.KryptonTreeView1, "KryptonTreeView1")
        Me.KryptonTreeView1.FullRowSelect = True
        Me.KryptonTreeView1.HideSelection = False
        Me.KryptonTreeView1.HotTracking = True
        Me.KryptonTreeView1.ImageList = Me.ImageListTreeview
        Me.KryptonTreeView1.KryptonContextMenu = Me.KContextMenuTreeview
        Me.KryptonTreeView1.Name = "KryptonTreeView1"
        Me.KryptonTreeView1.ShowNodeToolTips = True
        Me.KryptonTreeView1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top
        Me.KryptonTreeView1.StatePressed.Node.Back.Color1 = System.Drawing.Color.Red
        '
        'ImageListTreeview
        '
        Me.ImageListTreeview.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        resources.ApplyResources(Me.ImageListTreeview, "ImageListTreeview")
        Me.ImageListTreeview.TransparentColor = System.Drawing.Color.Transparent
        '
        'KContextMenuTreeview
        '
        Me.KContextMenuTreeview.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
        '
        'KryptonContextMenuItems1
        '
        Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxTreeViewCreateFilter})
        '
        'KCtxTreeViewCreateFilter
        '
        resources.ApplyResources(Me.KCtxTreeViewCreateFilter, "KCtxTreeViewCreateFilter")
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonComboBoxNav)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonComboBoxNav
        '
        resources.ApplyResources(Me.KryptonComboBoxNav, "KryptonComboBoxNav")
        Me.KryptonComboBoxNav.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KryptonComboBoxNav.DropDownWidth = 348
        Me.KryptonComboBoxNav.Name = "KryptonComboBoxNav"
        '
        'UCGameNavigation
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonTreeView1)
        Me.Controls.Add(Me.KryptonPanel1)
        Me.Name = "UCGameNavigation"
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonComboBoxNav, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonTreeView1 As ComponentFactory.Krypton.Toolkit.KryptonTreeView
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonComboBoxNav As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents ImageListTreeview As System.Windows.Forms.ImageList
    Friend WithEvents KContextMenuTreeview As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxTreeViewCreateFilter As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
End Class
