<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameDetails))
        KryptonPanelWebView2Needed = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        KBtnReload = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        KLinkLblWebView2 = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        KryptonWrapLabel8 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        PictureBox1 = New PictureBox()
        TableLayoutPanel1 = New TableLayoutPanel()
        CType(KryptonPanelWebView2Needed, System.ComponentModel.ISupportInitialize).BeginInit()
        KryptonPanelWebView2Needed.SuspendLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        TableLayoutPanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' KryptonPanelWebView2Needed
        ' 
        KryptonPanelWebView2Needed.Controls.Add(TableLayoutPanel1)
        resources.ApplyResources(KryptonPanelWebView2Needed, "KryptonPanelWebView2Needed")
        KryptonPanelWebView2Needed.Name = "KryptonPanelWebView2Needed"
        ' 
        ' KBtnReload
        ' 
        resources.ApplyResources(KBtnReload, "KBtnReload")
        KBtnReload.Name = "KBtnReload"
        KBtnReload.Values.Image = CType(resources.GetObject("KBtnReload.Values.Image"), Image)
        KBtnReload.Values.Text = resources.GetString("KBtnReload.Values.Text")
        ' 
        ' KLinkLblWebView2
        ' 
        resources.ApplyResources(KLinkLblWebView2, "KLinkLblWebView2")
        KLinkLblWebView2.LabelStyle = CType(4, ComponentFactory.Krypton.Toolkit.LabelStyle)
        KLinkLblWebView2.Name = "KLinkLblWebView2"
        KLinkLblWebView2.StateCommon.ShortText.Font = New Font("Segoe UI", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        KLinkLblWebView2.Values.Image = CType(resources.GetObject("KLinkLblWebView2.Values.Image"), Image)
        KLinkLblWebView2.Values.Text = resources.GetString("KLinkLblWebView2.Values.Text")
        ' 
        ' KryptonWrapLabel1
        ' 
        resources.ApplyResources(KryptonWrapLabel1, "KryptonWrapLabel1")
        KryptonWrapLabel1.ForeColor = Color.FromArgb(CByte(30), CByte(57), CByte(91))
        KryptonWrapLabel1.LabelStyle = CType(4, ComponentFactory.Krypton.Toolkit.LabelStyle)
        KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        KryptonWrapLabel1.StateCommon.Font = New Font("Segoe UI Semilight", 11F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        KryptonWrapLabel1.UseCompatibleTextRendering = True
        ' 
        ' KryptonWrapLabel8
        ' 
        resources.ApplyResources(KryptonWrapLabel8, "KryptonWrapLabel8")
        KryptonWrapLabel8.ForeColor = Color.FromArgb(CByte(30), CByte(57), CByte(91))
        KryptonWrapLabel8.LabelStyle = CType(4, ComponentFactory.Krypton.Toolkit.LabelStyle)
        KryptonWrapLabel8.Name = "KryptonWrapLabel8"
        KryptonWrapLabel8.StateCommon.Font = New Font("Segoe UI Semilight", 11F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        KryptonWrapLabel8.UseCompatibleTextRendering = True
        ' 
        ' KryptonLabel3
        ' 
        resources.ApplyResources(KryptonLabel3, "KryptonLabel3")
        KryptonLabel3.LabelStyle = CType(4, ComponentFactory.Krypton.Toolkit.LabelStyle)
        KryptonLabel3.Name = "KryptonLabel3"
        KryptonLabel3.StateCommon.ShortText.Font = New Font("Segoe UI Semilight", 27.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        KryptonLabel3.StateCommon.ShortText.TextH = ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign.Center
        KryptonLabel3.Values.Text = resources.GetString("KryptonLabel3.Values.Text")
        ' 
        ' PictureBox1
        ' 
        resources.ApplyResources(PictureBox1, "PictureBox1")
        PictureBox1.BackColor = Color.Transparent
        PictureBox1.Name = "PictureBox1"
        PictureBox1.TabStop = False
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.BackColor = Color.Transparent
        resources.ApplyResources(TableLayoutPanel1, "TableLayoutPanel1")
        TableLayoutPanel1.Controls.Add(PictureBox1, 0, 0)
        TableLayoutPanel1.Controls.Add(KryptonWrapLabel8, 0, 1)
        TableLayoutPanel1.Controls.Add(KryptonLabel3, 0, 4)
        TableLayoutPanel1.Controls.Add(KLinkLblWebView2, 0, 3)
        TableLayoutPanel1.Controls.Add(KryptonWrapLabel1, 0, 2)
        TableLayoutPanel1.Controls.Add(KBtnReload, 0, 5)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        ' 
        ' UCGameDetails
        ' 
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(KryptonPanelWebView2Needed)
        Name = "UCGameDetails"
        CType(KryptonPanelWebView2Needed, System.ComponentModel.ISupportInitialize).EndInit()
        KryptonPanelWebView2Needed.ResumeLayout(False)
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents KryptonPanelWebView2Needed As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonWrapLabel8 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KLinkLblWebView2 As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KBtnReload As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
