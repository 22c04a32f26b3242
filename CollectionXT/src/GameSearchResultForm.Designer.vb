<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GameSearchResultForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GameSearchResultForm))
        Me.KryptonListBox1 = New ComponentFactory.Krypton.Toolkit.KryptonListBox()
        Me.KBtnOK = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnCancel = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        Me.KryptonPanel3 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonListBox1
        '
        resources.ApplyResources(Me.KryptonListBox1, "KryptonListBox1")
        Me.KryptonListBox1.Name = "KryptonListBox1"
        '
        'KBtnOK
        '
        resources.ApplyResources(Me.KBtnOK, "KBtnOK")
        Me.KBtnOK.Name = "KBtnOK"
        Me.KBtnOK.Values.Image = CType(resources.GetObject("KBtnOK.Values.Image"), System.Drawing.Image)
        Me.KBtnOK.Values.Text = resources.GetString("KBtnOK.Values.Text")
        '
        'KBtnCancel
        '
        resources.ApplyResources(Me.KBtnCancel, "KBtnCancel")
        Me.KBtnCancel.Name = "KBtnCancel"
        Me.KBtnCancel.Values.Image = CType(resources.GetObject("KBtnCancel.Values.Image"), System.Drawing.Image)
        Me.KBtnCancel.Values.Text = resources.GetString("KBtnCancel.Values.Text")
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.GroupBackStyle = CType(57, ComponentFactory.Krypton.Toolkit.PaletteBackStyle)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeaderForm1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel3)
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonListBox1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonHeaderForm1
        '
        Me.KryptonHeaderForm1.ColorEnd = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.KryptonHeaderForm1.ColorStart = System.Drawing.Color.White
        resources.ApplyResources(Me.KryptonHeaderForm1, "KryptonHeaderForm1")
        Me.KryptonHeaderForm1.GradientBackground = True
        Me.KryptonHeaderForm1.GradientOrientation = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.KryptonHeaderForm1.Image = Nothing
        Me.KryptonHeaderForm1.InverseGradient = False
        Me.KryptonHeaderForm1.LineSeparator = CType(1, JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType)
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        '
        'KryptonPanel3
        '
        Me.KryptonPanel3.Controls.Add(Me.KBtnOK)
        Me.KryptonPanel3.Controls.Add(Me.KBtnCancel)
        Me.KryptonPanel3.Controls.Add(Me.KryptonBorderEdge1)
        resources.ApplyResources(Me.KryptonPanel3, "KryptonPanel3")
        Me.KryptonPanel3.Name = "KryptonPanel3"
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        '
        'GameSearchResultForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.KeyPreview = True
        Me.Name = "GameSearchResultForm"
        Me.ShowInTaskbar = False
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel3.ResumeLayout(False)
        Me.KryptonPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonListBox1 As ComponentFactory.Krypton.Toolkit.KryptonListBox
    Friend WithEvents KBtnOK As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KBtnCancel As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonPanel3 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
End Class
