<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CloudSynchronizationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CloudSynchronizationForm))
        Me.KCheckBoxDirty = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KryptonButton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KCheckBoxFullSync = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.KWrapLblProgress = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonDataGridView1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.ColumnStatus = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColumnObj = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnDetails = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.ColumnDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.KryptonDataGridViewTextBoxColumn1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        CType(Me.KryptonDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KCheckBoxDirty
        '
        Me.KCheckBoxDirty.Location = New System.Drawing.Point(201, 121)
        Me.KCheckBoxDirty.Name = "KCheckBoxDirty"
        Me.KCheckBoxDirty.Size = New System.Drawing.Size(89, 20)
        Me.KCheckBoxDirty.TabIndex = 12
        Me.KCheckBoxDirty.Values.Text = "Flag as dirty"
        '
        'KryptonButton2
        '
        Me.KryptonButton2.Location = New System.Drawing.Point(691, 116)
        Me.KryptonButton2.Name = "KryptonButton2"
        Me.KryptonButton2.Size = New System.Drawing.Size(114, 25)
        Me.KryptonButton2.TabIndex = 9
        Me.KryptonButton2.Values.Image = CType(resources.GetObject("KryptonButton2.Values.Image"), System.Drawing.Image)
        Me.KryptonButton2.Values.Text = "reset sync"
        '
        'KCheckBoxFullSync
        '
        Me.KCheckBoxFullSync.Location = New System.Drawing.Point(12, 121)
        Me.KCheckBoxFullSync.Name = "KCheckBoxFullSync"
        Me.KCheckBoxFullSync.Size = New System.Drawing.Size(183, 20)
        Me.KCheckBoxFullSync.TabIndex = 6
        Me.KCheckBoxFullSync.Values.Text = "Force a full resynchronization"
        '
        'KWrapLblProgress
        '
        Me.KWrapLblProgress.AutoEllipsis = True
        Me.KWrapLblProgress.AutoSize = False
        Me.KWrapLblProgress.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KWrapLblProgress.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KWrapLblProgress.Location = New System.Drawing.Point(160, 177)
        Me.KWrapLblProgress.Name = "KWrapLblProgress"
        Me.KWrapLblProgress.Size = New System.Drawing.Size(480, 23)
        Me.KWrapLblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.KWrapLblProgress.UseCompatibleTextRendering = True
        Me.KWrapLblProgress.Visible = False
        '
        'KryptonButton1
        '
        Me.KryptonButton1.Location = New System.Drawing.Point(12, 149)
        Me.KryptonButton1.Name = "KryptonButton1"
        Me.KryptonButton1.Size = New System.Drawing.Size(114, 25)
        Me.KryptonButton1.TabIndex = 0
        Me.KryptonButton1.Values.Image = CType(resources.GetObject("KryptonButton1.Values.Image"), System.Drawing.Image)
        Me.KryptonButton1.Values.Text = "Synchronize"
        '
        'KryptonDataGridView1
        '
        Me.KryptonDataGridView1.AllowUserToAddRows = False
        Me.KryptonDataGridView1.AllowUserToDeleteRows = False
        Me.KryptonDataGridView1.AllowUserToResizeRows = False
        Me.KryptonDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KryptonDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnStatus, Me.ColumnObj, Me.ColumnDetails, Me.ColumnDate})
        Me.KryptonDataGridView1.GridStyles.Style = ComponentFactory.Krypton.Toolkit.DataGridViewStyle.Mixed
        Me.KryptonDataGridView1.GridStyles.StyleBackground = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
        Me.KryptonDataGridView1.Location = New System.Drawing.Point(12, 203)
        Me.KryptonDataGridView1.MultiSelect = False
        Me.KryptonDataGridView1.Name = "KryptonDataGridView1"
        Me.KryptonDataGridView1.ReadOnly = True
        Me.KryptonDataGridView1.RowHeadersVisible = False
        Me.KryptonDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.KryptonDataGridView1.Size = New System.Drawing.Size(811, 298)
        Me.KryptonDataGridView1.TabIndex = 4
        '
        'ColumnStatus
        '
        Me.ColumnStatus.HeaderText = ""
        Me.ColumnStatus.MinimumWidth = 22
        Me.ColumnStatus.Name = "ColumnStatus"
        Me.ColumnStatus.ReadOnly = True
        Me.ColumnStatus.Width = 22
        '
        'ColumnObj
        '
        Me.ColumnObj.HeaderText = "Object"
        Me.ColumnObj.Name = "ColumnObj"
        Me.ColumnObj.ReadOnly = True
        '
        'ColumnDetails
        '
        Me.ColumnDetails.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColumnDetails.HeaderText = "Details"
        Me.ColumnDetails.Name = "ColumnDetails"
        Me.ColumnDetails.ReadOnly = True
        Me.ColumnDetails.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnDetails.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnDetails.Width = 538
        '
        'ColumnDate
        '
        Me.ColumnDate.HeaderText = "DateTime"
        Me.ColumnDate.Name = "ColumnDate"
        Me.ColumnDate.ReadOnly = True
        Me.ColumnDate.Width = 150
        '
        'KryptonWrapLabel1
        '
        Me.KryptonWrapLabel1.AutoSize = False
        Me.KryptonWrapLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KryptonWrapLabel1.Location = New System.Drawing.Point(12, 83)
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.Size = New System.Drawing.Size(811, 63)
        Me.KryptonWrapLabel1.Text = resources.GetString("KryptonWrapLabel1.Text")
        Me.KryptonWrapLabel1.UseCompatibleTextRendering = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(160, 149)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(480, 23)
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Visible = False
        '
        'KryptonHeaderForm1
        '
        Me.KryptonHeaderForm1.ColorEnd = System.Drawing.Color.FromArgb(CType(CType(187, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.KryptonHeaderForm1.ColorStart = System.Drawing.Color.White
        Me.KryptonHeaderForm1.Description = "Synchronize your games through Contoso cloud"
        Me.KryptonHeaderForm1.Dock = System.Windows.Forms.DockStyle.Top
        Me.KryptonHeaderForm1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonHeaderForm1.GradientBackground = True
        Me.KryptonHeaderForm1.GradientOrientation = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.KryptonHeaderForm1.Image = CType(resources.GetObject("KryptonHeaderForm1.Image"), System.Drawing.Image)
        Me.KryptonHeaderForm1.InverseGradient = False
        Me.KryptonHeaderForm1.LineSeparator = JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType.Face
        Me.KryptonHeaderForm1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
        Me.KryptonHeaderForm1.Size = New System.Drawing.Size(833, 70)
        Me.KryptonHeaderForm1.TabIndex = 1
        Me.KryptonHeaderForm1.Title = "Cloud synchronization"
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.MinimumWidth = 22
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 22
        '
        'KryptonDataGridViewTextBoxColumn1
        '
        Me.KryptonDataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.KryptonDataGridViewTextBoxColumn1.HeaderText = "Details"
        Me.KryptonDataGridViewTextBoxColumn1.Name = "KryptonDataGridViewTextBoxColumn1"
        Me.KryptonDataGridViewTextBoxColumn1.ReadOnly = True
        Me.KryptonDataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.KryptonDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.KryptonDataGridViewTextBoxColumn1.Width = 788
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "DateTime"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewImageColumn2.HeaderText = "Details"
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.ReadOnly = True
        '
        'KryptonGroup1
        '
        Me.KryptonGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KryptonGroup1.GroupBackStyle = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.PanelAlternate
        Me.KryptonGroup1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonGroup1.Name = "KryptonGroup1"
        '
        'KryptonGroup1.Panel
        '
        Me.KryptonGroup1.Panel.Controls.Add(Me.KCheckBoxDirty)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonButton2)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KCheckBoxFullSync)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KWrapLblProgress)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonButton1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonDataGridView1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.ProgressBar1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonWrapLabel1)
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonHeaderForm1)
        Me.KryptonGroup1.Size = New System.Drawing.Size(835, 513)
        Me.KryptonGroup1.TabIndex = 15
        '
        'CloudSynchronizationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(835, 513)
        Me.Controls.Add(Me.KryptonGroup1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "CloudSynchronizationForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cloud synchronization"
        CType(Me.KryptonDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        Me.KryptonGroup1.Panel.PerformLayout()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
    Friend WithEvents KryptonDataGridView1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents KryptonDataGridViewTextBoxColumn1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KWrapLblProgress As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KCheckBoxFullSync As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonButton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KCheckBoxDirty As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ColumnStatus As DataGridViewImageColumn
    Friend WithEvents ColumnObj As DataGridViewTextBoxColumn
    Friend WithEvents ColumnDetails As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents ColumnDate As DataGridViewTextBoxColumn
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
End Class
