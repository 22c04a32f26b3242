<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UpdateApplicationForm
    Inherits Global.ComponentFactory.Krypton.Toolkit.KryptonForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateApplicationForm))
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerFileDownloader = New System.ComponentModel.BackgroundWorker()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel2 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KLblStore = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ProgressBarDownload = New System.Windows.Forms.ProgressBar()
        Me.KryptonRichTextBoxWNew = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KBtnDl = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLblWhatNew = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblBeta = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLblDlSpeed = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KBtnCancelDownload = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.PictureBoxNewSoft = New System.Windows.Forms.PictureBox()
        Me.ArrowNewSoft = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDl = New System.Windows.Forms.PictureBox()
        Me.ArrowDl = New System.Windows.Forms.PictureBox()
        Me.ArrowCheck = New System.Windows.Forms.PictureBox()
        Me.PictureBoxCheck = New System.Windows.Forms.PictureBox()
        Me.PictureBoxInfoSoft = New System.Windows.Forms.PictureBox()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.StatusLblCheckUpdt = New JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel()
        Me.StatusLblDownload = New JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel()
        Me.StatusLblSoftInfo = New JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel()
        Me.KLblDlComplete = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.PictureBoxStore = New System.Windows.Forms.PictureBox()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge2 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        Me.KBtnClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel2.SuspendLayout()
        CType(Me.PictureBoxNewSoft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowNewSoft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowDl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInfoSoft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxStore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmr
        '
        Me.tmr.Interval = 1000
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerSupportsCancellation = True
        '
        'BackgroundWorkerFileDownloader
        '
        Me.BackgroundWorkerFileDownloader.WorkerReportsProgress = True
        Me.BackgroundWorkerFileDownloader.WorkerSupportsCancellation = True
        '
        'KryptonGroup1
        '
        resources.ApplyResources(Me.KryptonGroup1, "KryptonGroup1")
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeaderForm1)
        '
        'KryptonPanel2
        '
        resources.ApplyResources(Me.KryptonPanel2, "KryptonPanel2")
        Me.KryptonPanel2.Controls.Add(Me.KLblStore)
        Me.KryptonPanel2.Controls.Add(Me.ProgressBarDownload)
        Me.KryptonPanel2.Controls.Add(Me.KryptonRichTextBoxWNew)
        Me.KryptonPanel2.Controls.Add(Me.KBtnDl)
        Me.KryptonPanel2.Controls.Add(Me.KryptonLblWhatNew)
        Me.KryptonPanel2.Controls.Add(Me.KLblBeta)
        Me.KryptonPanel2.Controls.Add(Me.KryptonLblDlSpeed)
        Me.KryptonPanel2.Controls.Add(Me.KBtnCancelDownload)
        Me.KryptonPanel2.Controls.Add(Me.PictureBoxNewSoft)
        Me.KryptonPanel2.Controls.Add(Me.ArrowNewSoft)
        Me.KryptonPanel2.Controls.Add(Me.PictureBoxDl)
        Me.KryptonPanel2.Controls.Add(Me.ArrowDl)
        Me.KryptonPanel2.Controls.Add(Me.ArrowCheck)
        Me.KryptonPanel2.Controls.Add(Me.PictureBoxCheck)
        Me.KryptonPanel2.Controls.Add(Me.PictureBoxInfoSoft)
        Me.KryptonPanel2.Controls.Add(Me.KryptonBorderEdge1)
        Me.KryptonPanel2.Controls.Add(Me.StatusLblCheckUpdt)
        Me.KryptonPanel2.Controls.Add(Me.StatusLblDownload)
        Me.KryptonPanel2.Controls.Add(Me.StatusLblSoftInfo)
        Me.KryptonPanel2.Controls.Add(Me.KLblDlComplete)
        Me.KryptonPanel2.Controls.Add(Me.PictureBoxStore)
        Me.KryptonPanel2.Name = "KryptonPanel2"
        '
        'KLblStore
        '
        Me.KLblStore.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblStore, "KLblStore")
        Me.KLblStore.Name = "KLblStore"
        Me.KLblStore.StateCommon.AdjacentGap = 8
        Me.KLblStore.Values.ExtraText = resources.GetString("KLblStore.Values.ExtraText")
        Me.KLblStore.Values.Image = CType(resources.GetObject("KLblStore.Values.Image"), System.Drawing.Image)
        Me.KLblStore.Values.Text = resources.GetString("KLblStore.Values.Text")
        '
        'ProgressBarDownload
        '
        resources.ApplyResources(Me.ProgressBarDownload, "ProgressBarDownload")
        Me.ProgressBarDownload.Name = "ProgressBarDownload"
        '
        'KryptonRichTextBoxWNew
        '
        resources.ApplyResources(Me.KryptonRichTextBoxWNew, "KryptonRichTextBoxWNew")
        Me.KryptonRichTextBoxWNew.Name = "KryptonRichTextBoxWNew"
        Me.KryptonRichTextBoxWNew.ReadOnly = True
        '
        'KBtnDl
        '
        resources.ApplyResources(Me.KBtnDl, "KBtnDl")
        Me.KBtnDl.Name = "KBtnDl"
        Me.KBtnDl.Values.ExtraText = resources.GetString("KBtnDl.Values.ExtraText")
        Me.KBtnDl.Values.Image = CType(resources.GetObject("KBtnDl.Values.Image"), System.Drawing.Image)
        Me.KBtnDl.Values.Text = resources.GetString("KBtnDl.Values.Text")
        '
        'KryptonLblWhatNew
        '
        Me.KryptonLblWhatNew.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLblWhatNew, "KryptonLblWhatNew")
        Me.KryptonLblWhatNew.Name = "KryptonLblWhatNew"
        Me.KryptonLblWhatNew.StateCommon.AdjacentGap = 8
        Me.KryptonLblWhatNew.Values.ExtraText = resources.GetString("KryptonLblWhatNew.Values.ExtraText")
        Me.KryptonLblWhatNew.Values.Image = CType(resources.GetObject("KryptonLblWhatNew.Values.Image"), System.Drawing.Image)
        Me.KryptonLblWhatNew.Values.Text = resources.GetString("KryptonLblWhatNew.Values.Text")
        '
        'KLblBeta
        '
        Me.KLblBeta.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblBeta, "KLblBeta")
        Me.KLblBeta.Name = "KLblBeta"
        Me.KLblBeta.Values.ExtraText = resources.GetString("KLblBeta.Values.ExtraText")
        Me.KLblBeta.Values.Image = CType(resources.GetObject("KLblBeta.Values.Image"), System.Drawing.Image)
        Me.KLblBeta.Values.Text = resources.GetString("KLblBeta.Values.Text")
        '
        'KryptonLblDlSpeed
        '
        Me.KryptonLblDlSpeed.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KryptonLblDlSpeed, "KryptonLblDlSpeed")
        Me.KryptonLblDlSpeed.Name = "KryptonLblDlSpeed"
        Me.KryptonLblDlSpeed.Values.ExtraText = resources.GetString("KryptonLblDlSpeed.Values.ExtraText")
        Me.KryptonLblDlSpeed.Values.Text = resources.GetString("KryptonLblDlSpeed.Values.Text")
        '
        'KBtnCancelDownload
        '
        resources.ApplyResources(Me.KBtnCancelDownload, "KBtnCancelDownload")
        Me.KBtnCancelDownload.Name = "KBtnCancelDownload"
        Me.KBtnCancelDownload.Values.ExtraText = resources.GetString("KBtnCancelDownload.Values.ExtraText")
        Me.KBtnCancelDownload.Values.Text = resources.GetString("KBtnCancelDownload.Values.Text")
        '
        'PictureBoxNewSoft
        '
        Me.PictureBoxNewSoft.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxNewSoft, "PictureBoxNewSoft")
        Me.PictureBoxNewSoft.Name = "PictureBoxNewSoft"
        Me.PictureBoxNewSoft.TabStop = False
        '
        'ArrowNewSoft
        '
        Me.ArrowNewSoft.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ArrowNewSoft, "ArrowNewSoft")
        Me.ArrowNewSoft.Name = "ArrowNewSoft"
        Me.ArrowNewSoft.TabStop = False
        '
        'PictureBoxDl
        '
        Me.PictureBoxDl.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxDl, "PictureBoxDl")
        Me.PictureBoxDl.Name = "PictureBoxDl"
        Me.PictureBoxDl.TabStop = False
        '
        'ArrowDl
        '
        Me.ArrowDl.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ArrowDl, "ArrowDl")
        Me.ArrowDl.Name = "ArrowDl"
        Me.ArrowDl.TabStop = False
        '
        'ArrowCheck
        '
        Me.ArrowCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ArrowCheck, "ArrowCheck")
        Me.ArrowCheck.Name = "ArrowCheck"
        Me.ArrowCheck.TabStop = False
        '
        'PictureBoxCheck
        '
        Me.PictureBoxCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxCheck, "PictureBoxCheck")
        Me.PictureBoxCheck.Name = "PictureBoxCheck"
        Me.PictureBoxCheck.TabStop = False
        '
        'PictureBoxInfoSoft
        '
        Me.PictureBoxInfoSoft.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBoxInfoSoft, "PictureBoxInfoSoft")
        Me.PictureBoxInfoSoft.Name = "PictureBoxInfoSoft"
        Me.PictureBoxInfoSoft.TabStop = False
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        '
        'StatusLblCheckUpdt
        '
        Me.StatusLblCheckUpdt.BackColor = System.Drawing.Color.Transparent
        Me.StatusLblCheckUpdt.Cancelled = My.Resources.Resources.sign_stop
        Me.StatusLblCheckUpdt.Complete = My.Resources.Resources.ok
        Me.StatusLblCheckUpdt.Failed = My.Resources.Resources._error
        Me.StatusLblCheckUpdt.IsAnimated = False
        Me.StatusLblCheckUpdt.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.StatusLblCheckUpdt, "StatusLblCheckUpdt")
        Me.StatusLblCheckUpdt.Name = "StatusLblCheckUpdt"
        Me.StatusLblCheckUpdt.ProgressForeColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(58, Byte), Integer))
        Me.StatusLblCheckUpdt.Status = CType(1, JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel.CurrentStatus)
        '
        'StatusLblDownload
        '
        Me.StatusLblDownload.BackColor = System.Drawing.Color.Transparent
        Me.StatusLblDownload.Cancelled = My.Resources.Resources.sign_stop
        Me.StatusLblDownload.Complete = My.Resources.Resources.ok
        Me.StatusLblDownload.Failed = My.Resources.Resources._error
        Me.StatusLblDownload.IsAnimated = False
        Me.StatusLblDownload.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.StatusLblDownload, "StatusLblDownload")
        Me.StatusLblDownload.Name = "StatusLblDownload"
        Me.StatusLblDownload.ProgressForeColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(58, Byte), Integer))
        Me.StatusLblDownload.Status = CType(1, JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel.CurrentStatus)
        '
        'StatusLblSoftInfo
        '
        Me.StatusLblSoftInfo.BackColor = System.Drawing.Color.Transparent
        Me.StatusLblSoftInfo.Cancelled = My.Resources.Resources.sign_stop
        Me.StatusLblSoftInfo.Complete = My.Resources.Resources.ok
        Me.StatusLblSoftInfo.Failed = My.Resources.Resources._error
        Me.StatusLblSoftInfo.IsAnimated = False
        Me.StatusLblSoftInfo.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.StatusLblSoftInfo, "StatusLblSoftInfo")
        Me.StatusLblSoftInfo.Name = "StatusLblSoftInfo"
        Me.StatusLblSoftInfo.ProgressForeColor = System.Drawing.Color.FromArgb(CType(CType(58, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(58, Byte), Integer))
        Me.StatusLblSoftInfo.Status = CType(1, JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel.CurrentStatus)
        '
        'KLblDlComplete
        '
        Me.KLblDlComplete.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KLblDlComplete, "KLblDlComplete")
        Me.KLblDlComplete.Name = "KLblDlComplete"
        Me.KLblDlComplete.Values.ExtraText = resources.GetString("KLblDlComplete.Values.ExtraText")
        Me.KLblDlComplete.Values.Text = resources.GetString("KLblDlComplete.Values.Text")
        '
        'PictureBoxStore
        '
        resources.ApplyResources(Me.PictureBoxStore, "PictureBoxStore")
        Me.PictureBoxStore.Name = "PictureBoxStore"
        Me.PictureBoxStore.TabStop = False
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonBorderEdge2)
        Me.KryptonPanel1.Controls.Add(Me.KBtnClose)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonBorderEdge2
        '
        resources.ApplyResources(Me.KryptonBorderEdge2, "KryptonBorderEdge2")
        Me.KryptonBorderEdge2.Name = "KryptonBorderEdge2"
        '
        'KBtnClose
        '
        resources.ApplyResources(Me.KBtnClose, "KBtnClose")
        Me.KBtnClose.Name = "KBtnClose"
        Me.KBtnClose.Values.ExtraText = resources.GetString("KBtnClose.Values.ExtraText")
        Me.KBtnClose.Values.Text = resources.GetString("KBtnClose.Values.Text")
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
        Me.KryptonHeaderForm1.LineSeparator = JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType.Double
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        '
        'UpdateApplicationForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "UpdateApplicationForm"
        Me.ShowInTaskbar = False
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel2.ResumeLayout(False)
        Me.KryptonPanel2.PerformLayout()
        CType(Me.PictureBoxNewSoft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowNewSoft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowDl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInfoSoft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxStore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
    Friend WithEvents tmr As Timer
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorkerFileDownloader As System.ComponentModel.BackgroundWorker
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KBtnClose As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonPanel2 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonRichTextBoxWNew As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KBtnDl As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLblWhatNew As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLblBeta As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLblDlSpeed As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnCancelDownload As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ProgressBarDownload As ProgressBar
    Friend WithEvents KLblDlComplete As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents PictureBoxNewSoft As PictureBox
    Friend WithEvents ArrowNewSoft As PictureBox
    Friend WithEvents PictureBoxDl As PictureBox
    Friend WithEvents ArrowDl As PictureBox
    Friend WithEvents ArrowCheck As PictureBox
    Friend WithEvents PictureBoxCheck As PictureBox
    Friend WithEvents PictureBoxInfoSoft As PictureBox
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents StatusLblCheckUpdt As JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel
    Friend WithEvents StatusLblDownload As JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel
    Friend WithEvents StatusLblSoftInfo As JDHSoftware.Krypton.Toolkit.KryptonStatusLabel.KryptonStatusLabel
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge2 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge
    Friend WithEvents PictureBoxStore As PictureBox
    Friend WithEvents KLblStore As ComponentFactory.Krypton.Toolkit.KryptonLabel
End Class
