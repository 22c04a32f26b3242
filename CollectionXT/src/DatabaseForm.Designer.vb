<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseForm))
        Me.KBtnRestore = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnBackup = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnExplore = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KLabelLastCompactedDate = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KBtnCompress = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BackgroundWorkerCompact = New System.ComponentModel.BackgroundWorker()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KLblCovers = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KBtnRebuildThumbnails = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KLblDBUserVersion = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        Me.BackgroundWorkerThumbs = New System.ComponentModel.BackgroundWorker()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KBtnRestore
        '
        resources.ApplyResources(Me.KBtnRestore, "KBtnRestore")
        Me.KBtnRestore.Name = "KBtnRestore"
        Me.KBtnRestore.Values.Image = CType(resources.GetObject("KBtnRestore.Values.Image"), System.Drawing.Image)
        Me.KBtnRestore.Values.Text = resources.GetString("KBtnRestore.Values.Text")
        '
        'KBtnBackup
        '
        resources.ApplyResources(Me.KBtnBackup, "KBtnBackup")
        Me.KBtnBackup.Name = "KBtnBackup"
        Me.KBtnBackup.Values.Image = CType(resources.GetObject("KBtnBackup.Values.Image"), System.Drawing.Image)
        Me.KBtnBackup.Values.Text = resources.GetString("KBtnBackup.Values.Text")
        '
        'KBtnExplore
        '
        resources.ApplyResources(Me.KBtnExplore, "KBtnExplore")
        Me.KBtnExplore.Name = "KBtnExplore"
        Me.KBtnExplore.Values.Image = CType(resources.GetObject("KBtnExplore.Values.Image"), System.Drawing.Image)
        Me.KBtnExplore.Values.Text = resources.GetString("KBtnExplore.Values.Text")
        '
        'KBtnClose
        '
        resources.ApplyResources(Me.KBtnClose, "KBtnClose")
        Me.KBtnClose.Name = "KBtnClose"
        Me.KBtnClose.Values.Text = resources.GetString("KBtnClose.Values.Text")
        '
        'KLabelLastCompactedDate
        '
        Me.KLabelLastCompactedDate.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLabelLastCompactedDate, "KLabelLastCompactedDate")
        Me.KLabelLastCompactedDate.Name = "KLabelLastCompactedDate"
        Me.KLabelLastCompactedDate.Values.Text = resources.GetString("KLabelLastCompactedDate.Values.Text")
        '
        'KBtnCompress
        '
        resources.ApplyResources(Me.KBtnCompress, "KBtnCompress")
        Me.KBtnCompress.Name = "KBtnCompress"
        Me.KBtnCompress.Values.Image = CType(resources.GetObject("KBtnCompress.Values.Image"), System.Drawing.Image)
        Me.KBtnCompress.Values.Text = resources.GetString("KBtnCompress.Values.Text")
        '
        'KryptonWrapLabel1
        '
        resources.ApplyResources(Me.KryptonWrapLabel1, "KryptonWrapLabel1")
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        '
        'KryptonLabel3
        '
        Me.KryptonLabel3.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel3, "KryptonLabel3")
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Values.Text = resources.GetString("KryptonLabel3.Values.Text")
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLabel2, "KryptonLabel2")
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Values.Text = resources.GetString("KryptonLabel2.Values.Text")
        '
        'BackgroundWorkerCompact
        '
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GroupClusterMini
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KLblCovers)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KBtnRebuildThumbnails)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KLblDBUserVersion)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KBtnRestore)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KBtnBackup)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KBtnExplore)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeaderForm1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KLabelLastCompactedDate)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KBtnCompress)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonWrapLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel3)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        '
        'KLblCovers
        '
        Me.KLblCovers.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblCovers, "KLblCovers")
        Me.KLblCovers.Name = "KLblCovers"
        Me.KLblCovers.Values.Text = resources.GetString("KLblCovers.Values.Text")
        '
        'KBtnRebuildThumbnails
        '
        resources.ApplyResources(Me.KBtnRebuildThumbnails, "KBtnRebuildThumbnails")
        Me.KBtnRebuildThumbnails.Name = "KBtnRebuildThumbnails"
        Me.KBtnRebuildThumbnails.Values.Image = CType(resources.GetObject("KBtnRebuildThumbnails.Values.Image"), System.Drawing.Image)
        Me.KBtnRebuildThumbnails.Values.Text = resources.GetString("KBtnRebuildThumbnails.Values.Text")
        '
        'KLblDBUserVersion
        '
        Me.KLblDBUserVersion.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblDBUserVersion, "KLblDBUserVersion")
        Me.KLblDBUserVersion.Name = "KLblDBUserVersion"
        Me.KLblDBUserVersion.Values.Text = resources.GetString("KLblDBUserVersion.Values.Text")
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KBtnClose)
        Me.KryptonPanel1.Controls.Add(Me.KryptonBorderEdge1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        '
        'KryptonHeaderForm1
        '
        Me.KryptonHeaderForm1.ColorEnd = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.KryptonHeaderForm1.ColorStart = System.Drawing.Color.White
        resources.ApplyResources(Me.KryptonHeaderForm1, "KryptonHeaderForm1")
        Me.KryptonHeaderForm1.GradientBackground = True
        Me.KryptonHeaderForm1.GradientOrientation = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.KryptonHeaderForm1.Image = CType(resources.GetObject("KryptonHeaderForm1.Image"), System.Drawing.Image)
        Me.KryptonHeaderForm1.InverseGradient = False
        Me.KryptonHeaderForm1.LineSeparator = JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType.CYAN_GREEN_1
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        '
        'BackgroundWorkerThumbs
        '
        '
        'DatabaseForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.KeyPreview = True
        Me.Name = "DatabaseForm"
        Me.ShowInTaskbar = False
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnCompress As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLabelLastCompactedDate As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
    Friend WithEvents KBtnExplore As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KBtnClose As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents BackgroundWorkerCompact As System.ComponentModel.BackgroundWorker
    Friend WithEvents KBtnBackup As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KBtnRestore As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents KLblDBUserVersion As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnRebuildThumbnails As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents BackgroundWorkerThumbs As System.ComponentModel.BackgroundWorker
    Friend WithEvents KLblCovers As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
