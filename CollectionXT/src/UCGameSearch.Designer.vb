<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameSearch))
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge2 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonBreadCrumb1 = New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumb()
        Me.KryptonBreadCrumbItem1 = New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem()
        Me.KryptonBreadCrumbItem2 = New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem()
        Me.KryptonBreadCrumbItem3 = New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem()
        Me.KryptonCheckButton1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonCommand1 = New ComponentFactory.Krypton.Toolkit.KryptonCommand()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonBreadCrumb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonBorderEdge2)
        Me.KryptonPanel1.Controls.Add(Me.KryptonBreadCrumb1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonCheckButton1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonLabel2)
        Me.KryptonPanel1.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel1.Controls.Add(Me.KryptonLabel1)
        Me.KryptonPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonPanel1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonPanel1.Name = "KryptonPanel1"
        Me.KryptonPanel1.PanelBackStyle = CType(49, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonPanel1.Size = New System.Drawing.Size(795, 30)
        Me.KryptonPanel1.TabIndex = 0
        '
        'KryptonBorderEdge2
        '
        Me.KryptonBorderEdge2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.KryptonBorderEdge2.Location = New System.Drawing.Point(0, 29)
        Me.KryptonBorderEdge2.Name = "KryptonBorderEdge2"
        Me.KryptonBorderEdge2.Size = New System.Drawing.Size(795, 1)
        Me.KryptonBorderEdge2.Text = "KryptonBorderEdge2"
        '
        'KryptonBreadCrumb1
        '
        Me.KryptonBreadCrumb1.AutoSize = False
        Me.KryptonBreadCrumb1.Location = New System.Drawing.Point(210, 2)
        Me.KryptonBreadCrumb1.Name = "KryptonBreadCrumb1"
        Me.KryptonBreadCrumb1.RootItem.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem() {Me.KryptonBreadCrumbItem1})
        Me.KryptonBreadCrumb1.RootItem.ShortText = "Root"
        Me.KryptonBreadCrumb1.SelectedItem = Me.KryptonBreadCrumb1.RootItem
        Me.KryptonBreadCrumb1.Size = New System.Drawing.Size(356, 28)
        Me.KryptonBreadCrumb1.TabIndex = 5
        '
        'KryptonBreadCrumbItem1
        '
        Me.KryptonBreadCrumbItem1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem() {Me.KryptonBreadCrumbItem2})
        Me.KryptonBreadCrumbItem1.ShortText = "ListItem"
        '
        'KryptonBreadCrumbItem2
        '
        Me.KryptonBreadCrumbItem2.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem() {Me.KryptonBreadCrumbItem3})
        Me.KryptonBreadCrumbItem2.ShortText = "ListItem"
        '
        'KryptonBreadCrumbItem3
        '
        Me.KryptonBreadCrumbItem3.ShortText = "ListItem"
        '
        'KryptonCheckButton1
        '
        Me.KryptonCheckButton1.Location = New System.Drawing.Point(83, 0)
        Me.KryptonCheckButton1.Name = "KryptonCheckButton1"
        Me.KryptonCheckButton1.Size = New System.Drawing.Size(25, 25)
        Me.KryptonCheckButton1.StateCommon.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.All
        Me.KryptonCheckButton1.StateNormal.Back.Draw = CType(2, ComponentFactory.Krypton.Toolkit.InheritBool)
        Me.KryptonCheckButton1.StateNormal.Border.Draw = CType(2, ComponentFactory.Krypton.Toolkit.InheritBool)
        Me.KryptonCheckButton1.StateNormal.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.All
        Me.KryptonCheckButton1.TabIndex = 4
        Me.KryptonCheckButton1.Values.ImageStates.ImageCheckedNormal = CType(resources.GetObject("KryptonCheckButton1.Values.ImageStates.ImageCheckedNormal"), System.Drawing.Image)
        Me.KryptonCheckButton1.Values.ImageStates.ImageNormal = CType(resources.GetObject("KryptonCheckButton1.Values.ImageStates.ImageNormal"), System.Drawing.Image)
        Me.KryptonCheckButton1.Values.Text = ""
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = CType(4, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.KryptonLabel2.Location = New System.Drawing.Point(130, 5)
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Size = New System.Drawing.Size(61, 20)
        Me.KryptonLabel2.TabIndex = 3
        Me.KryptonLabel2.Values.Image = CType(resources.GetObject("KryptonLabel2.Values.Image"), System.Drawing.Image)
        Me.KryptonLabel2.Values.Text = "Filter :"
        '
        'KryptonBorderEdge1
        '
        Me.KryptonBorderEdge1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.KryptonBorderEdge1.Location = New System.Drawing.Point(123, 5)
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        Me.KryptonBorderEdge1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.KryptonBorderEdge1.Size = New System.Drawing.Size(1, 22)
        Me.KryptonBorderEdge1.Text = "KryptonBorderEdge1"
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = CType(4, ComponentFactory.Krypton.Toolkit.LabelStyle)
        Me.KryptonLabel1.Location = New System.Drawing.Point(7, 5)
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Size = New System.Drawing.Size(70, 20)
        Me.KryptonLabel1.TabIndex = 0
        Me.KryptonLabel1.Values.Image = CType(resources.GetObject("KryptonLabel1.Values.Image"), System.Drawing.Image)
        Me.KryptonLabel1.Values.Text = "Search :"
        '
        'KryptonCommand1
        '
        Me.KryptonCommand1.Text = "KryptonCommand1"
        '
        'UCGameSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonPanel1)
        Me.Name = "UCGameSearch"
        Me.Size = New System.Drawing.Size(795, 30)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        CType(Me.KryptonBreadCrumb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonCheckButton1 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents KryptonBreadCrumb1 As ComponentFactory.Krypton.Toolkit.KryptonBreadCrumb
    Friend WithEvents KryptonBreadCrumbItem1 As ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem
    Friend WithEvents KryptonBreadCrumbItem2 As ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem
    Friend WithEvents KryptonBreadCrumbItem3 As ComponentFactory.Krypton.Toolkit.KryptonBreadCrumbItem
    Friend WithEvents KryptonBorderEdge2 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents KryptonCommand1 As ComponentFactory.Krypton.Toolkit.KryptonCommand
End Class
