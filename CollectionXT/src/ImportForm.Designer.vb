<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImportForm
  Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

  'Form annule les dispose (nettoyage apr√®s suppression) de la liste des composants.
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

  'REMARQUE¬†: la proc√©dure suivante est requise par le Concepteur Windows Form
  'Elle peut √™tre modifi√©e √† l‚Äôaide du Concepteur Windows Form.  
  'Ne la modifiez pas √† l‚Äôaide de l‚Äô√©diteur de code.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportForm))
    Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
    Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
    Me.KryptonDockableWorkspace1 = New ComponentFactory.Krypton.Docking.KryptonDockableWorkspace()
    Me.KryptonWorkspaceCell1 = New ComponentFactory.Krypton.Workspace.KryptonWorkspaceCell()
    Me.KryptonPageMain = New ComponentFactory.Krypton.Navigator.KryptonPage()
    Me.KCheckBtnXbox360 = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.KLblDisplayType = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
    Me.KCheckBoxUpdate = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
    Me.KCheckBoxAdd = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
    Me.LoadingCircle1 = New MRG.Controls.UI.LoadingCircle()
    Me.KCheckBtnXbox = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
    Me.KCheckBtnSteam = New ComponentFactory.Krypton.Toolkit.KryptonCheckButton()
    Me.KLblStatus = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
    Me.KLblReadyImport = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
    Me.KryptonDataGridView1 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
    Me.ColumnStatus = New System.Windows.Forms.DataGridViewImageColumn()
    Me.ColumnGame = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
    Me.ColumnRemove = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewButtonColumn()
    Me.ColumnUpdate = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewButtonColumn()
    Me.KBtnProcess = New ComponentFactory.Krypton.Toolkit.KryptonButton()
    Me.KryptonHeaderForm1 = New JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm()
    Me.KryptonPage2 = New ComponentFactory.Krypton.Navigator.KryptonPage()
    Me.KryptonContextMenuGrid = New ComponentFactory.Krypton.Toolkit.KryptonContextMenu()
    Me.KryptonContextMenuItems1 = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems()
    Me.KCtxGridUpdate = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
    Me.KCtxGridRemove = New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem()
    Me.dockingManager = New ComponentFactory.Krypton.Docking.KryptonDockingManager()
    Me.KryptonPage3 = New ComponentFactory.Krypton.Navigator.KryptonPage()
    Me.KryptonCheckSet1 = New ComponentFactory.Krypton.Toolkit.KryptonCheckSet(Me.components)
    CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonGroup1.Panel.SuspendLayout()
    Me.KryptonGroup1.SuspendLayout()
    CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonPanel1.SuspendLayout()
    CType(Me.KryptonDockableWorkspace1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonDockableWorkspace1.SuspendLayout()
    CType(Me.KryptonWorkspaceCell1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonWorkspaceCell1.SuspendLayout()
    CType(Me.KryptonPageMain, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.KryptonPageMain.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    CType(Me.KryptonDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonPage2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonPage3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.KryptonCheckSet1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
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
    '
    'KryptonPanel1
    '
    Me.KryptonPanel1.Controls.Add(Me.KryptonDockableWorkspace1)
    resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
    Me.KryptonPanel1.Name = "KryptonPanel1"
    '
    'KryptonDockableWorkspace1
    '
    Me.KryptonDockableWorkspace1.AutoHiddenHost = False
    Me.KryptonDockableWorkspace1.CompactFlags = CType(7, ComponentFactory.Krypton.Workspace.CompactFlags)
    resources.ApplyResources(Me.KryptonDockableWorkspace1, "KryptonDockableWorkspace1")
    Me.KryptonDockableWorkspace1.Name = "KryptonDockableWorkspace1"
    Me.KryptonDockableWorkspace1.Root.Children.AddRange(New System.ComponentModel.Component() {Me.KryptonWorkspaceCell1})
    Me.KryptonDockableWorkspace1.Root.UniqueName = "6916CB8D9CB343A6E3B12785DB7CFAF4"
    Me.KryptonDockableWorkspace1.Root.WorkspaceControl = Me.KryptonDockableWorkspace1
    Me.KryptonDockableWorkspace1.ShowMaximizeButton = False
    Me.KryptonDockableWorkspace1.TabStop = True
    '
    'KryptonWorkspaceCell1
    '
    Me.KryptonWorkspaceCell1.AllowPageDrag = True
    Me.KryptonWorkspaceCell1.AllowTabFocus = False
    Me.KryptonWorkspaceCell1.Name = "KryptonWorkspaceCell1"
    Me.KryptonWorkspaceCell1.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPageMain})
    Me.KryptonWorkspaceCell1.SelectedIndex = 0
    Me.KryptonWorkspaceCell1.UniqueName = "9D87B645035B47F2A6B402798D3467DD"
    '
    'KryptonPageMain
    '
    Me.KryptonPageMain.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
    Me.KryptonPageMain.Controls.Add(Me.KCheckBtnXbox360)
    Me.KryptonPageMain.Controls.Add(Me.TableLayoutPanel1)
    Me.KryptonPageMain.Controls.Add(Me.LoadingCircle1)
    Me.KryptonPageMain.Controls.Add(Me.KCheckBtnXbox)
    Me.KryptonPageMain.Controls.Add(Me.KCheckBtnSteam)
    Me.KryptonPageMain.Controls.Add(Me.KLblStatus)
    Me.KryptonPageMain.Controls.Add(Me.KLblReadyImport)
    Me.KryptonPageMain.Controls.Add(Me.KryptonDataGridView1)
    Me.KryptonPageMain.Controls.Add(Me.KBtnProcess)
    Me.KryptonPageMain.Flags = 65534
    resources.ApplyResources(Me.KryptonPageMain, "KryptonPageMain")
    Me.KryptonPageMain.LastVisibleSet = True
    Me.KryptonPageMain.Name = "KryptonPageMain"
    Me.KryptonPageMain.UniqueName = "6C01B27A390F43BFE2AA163F3183B51E"
    '
    'KCheckBtnXbox360
    '
    resources.ApplyResources(Me.KCheckBtnXbox360, "KCheckBtnXbox360")
    Me.KCheckBtnXbox360.Name = "KCheckBtnXbox360"
    Me.KCheckBtnXbox360.Values.Image = CType(resources.GetObject("KCheckBtnXbox360.Values.Image"), System.Drawing.Image)
    Me.KCheckBtnXbox360.Values.Text = resources.GetString("KCheckBtnXbox360.Values.Text")
    '
    'TableLayoutPanel1
    '
    resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
    Me.TableLayoutPanel1.Controls.Add(Me.KLblDisplayType, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.KCheckBoxUpdate, 2, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.KCheckBoxAdd, 1, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    '
    'KLblDisplayType
    '
    resources.ApplyResources(Me.KLblDisplayType, "KLblDisplayType")
    Me.KLblDisplayType.Name = "KLblDisplayType"
    Me.KLblDisplayType.Values.Text = resources.GetString("KLblDisplayType.Values.Text")
    '
    'KCheckBoxUpdate
    '
    resources.ApplyResources(Me.KCheckBoxUpdate, "KCheckBoxUpdate")
    Me.KCheckBoxUpdate.Name = "KCheckBoxUpdate"
    Me.KCheckBoxUpdate.Values.Text = resources.GetString("KCheckBoxUpdate.Values.Text")
    '
    'KCheckBoxAdd
    '
    resources.ApplyResources(Me.KCheckBoxAdd, "KCheckBoxAdd")
    Me.KCheckBoxAdd.Name = "KCheckBoxAdd"
    Me.KCheckBoxAdd.Values.Text = resources.GetString("KCheckBoxAdd.Values.Text")
    '
    'LoadingCircle1
    '
    Me.LoadingCircle1.Active = False
    resources.ApplyResources(Me.LoadingCircle1, "LoadingCircle1")
    Me.LoadingCircle1.BackColor = System.Drawing.Color.Transparent
    Me.LoadingCircle1.Color = System.Drawing.Color.Maroon
    Me.LoadingCircle1.InnerCircleRadius = 8
    Me.LoadingCircle1.Name = "LoadingCircle1"
    Me.LoadingCircle1.NumberSpoke = 24
    Me.LoadingCircle1.OuterCircleRadius = 9
    Me.LoadingCircle1.RotationSpeed = 100
    Me.LoadingCircle1.SpokeThickness = 4
    Me.LoadingCircle1.StylePreset = MRG.Controls.UI.LoadingCircle.StylePresets.IE7
    '
    'KCheckBtnXbox
    '
    resources.ApplyResources(Me.KCheckBtnXbox, "KCheckBtnXbox")
    Me.KCheckBtnXbox.Name = "KCheckBtnXbox"
    Me.KCheckBtnXbox.Values.Image = CType(resources.GetObject("KCheckBtnXbox.Values.Image"), System.Drawing.Image)
    Me.KCheckBtnXbox.Values.Text = resources.GetString("KCheckBtnXbox.Values.Text")
    '
    'KCheckBtnSteam
    '
    resources.ApplyResources(Me.KCheckBtnSteam, "KCheckBtnSteam")
    Me.KCheckBtnSteam.Checked = True
    Me.KCheckBtnSteam.Name = "KCheckBtnSteam"
    Me.KCheckBtnSteam.Values.Image = CType(resources.GetObject("KCheckBtnSteam.Values.Image"), System.Drawing.Image)
    Me.KCheckBtnSteam.Values.Text = resources.GetString("KCheckBtnSteam.Values.Text")
    '
    'KLblStatus
    '
    resources.ApplyResources(Me.KLblStatus, "KLblStatus")
    Me.KLblStatus.Name = "KLblStatus"
    Me.KLblStatus.Values.Text = resources.GetString("KLblStatus.Values.Text")
    '
    'KLblReadyImport
    '
    resources.ApplyResources(Me.KLblReadyImport, "KLblReadyImport")
    Me.KLblReadyImport.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
    Me.KLblReadyImport.Name = "KLblReadyImport"
    Me.KLblReadyImport.UseCompatibleTextRendering = True
    '
    'KryptonDataGridView1
    '
    Me.KryptonDataGridView1.AllowUserToAddRows = False
    resources.ApplyResources(Me.KryptonDataGridView1, "KryptonDataGridView1")
    Me.KryptonDataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
    Me.KryptonDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnStatus, Me.ColumnGame, Me.ColumnRemove, Me.ColumnUpdate})
    Me.KryptonDataGridView1.Name = "KryptonDataGridView1"
    Me.KryptonDataGridView1.ReadOnly = True
    Me.KryptonDataGridView1.RowHeadersVisible = False
    Me.KryptonDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    '
    'ColumnStatus
    '
    Me.ColumnStatus.FillWeight = 22.0!
    resources.ApplyResources(Me.ColumnStatus, "ColumnStatus")
    Me.ColumnStatus.Name = "ColumnStatus"
    Me.ColumnStatus.ReadOnly = True
    '
    'ColumnGame
    '
    Me.ColumnGame.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    resources.ApplyResources(Me.ColumnGame, "ColumnGame")
    Me.ColumnGame.Name = "ColumnGame"
    Me.ColumnGame.ReadOnly = True
    Me.ColumnGame.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'ColumnRemove
    '
    resources.ApplyResources(Me.ColumnRemove, "ColumnRemove")
    Me.ColumnRemove.Name = "ColumnRemove"
    Me.ColumnRemove.ReadOnly = True
    Me.ColumnRemove.Text = "Remove"
    '
    'ColumnUpdate
    '
    resources.ApplyResources(Me.ColumnUpdate, "ColumnUpdate")
    Me.ColumnUpdate.Name = "ColumnUpdate"
    Me.ColumnUpdate.ReadOnly = True
    Me.ColumnUpdate.Text = "Update"
    '
    'KBtnProcess
    '
    resources.ApplyResources(Me.KBtnProcess, "KBtnProcess")
    Me.KBtnProcess.Name = "KBtnProcess"
    Me.KBtnProcess.Values.Image = CType(resources.GetObject("KBtnProcess.Values.Image"), System.Drawing.Image)
    Me.KBtnProcess.Values.Text = resources.GetString("KBtnProcess.Values.Text")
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
    Me.KryptonHeaderForm1.LineSeparator = CType(1, JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm.LineSeparatorType)
    Me.KryptonHeaderForm1.Name = "KryptonHeaderForm1"
    '
    'KryptonPage2
    '
    Me.KryptonPage2.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
    Me.KryptonPage2.Flags = 65534
    Me.KryptonPage2.LastVisibleSet = True
    resources.ApplyResources(Me.KryptonPage2, "KryptonPage2")
    Me.KryptonPage2.Name = "KryptonPage2"
    Me.KryptonPage2.UniqueName = "8A8ADD1E331143E69EA246CCD7646885"
    '
    'KryptonContextMenuGrid
    '
    Me.KryptonContextMenuGrid.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KryptonContextMenuItems1})
    '
    'KryptonContextMenuItems1
    '
    Me.KryptonContextMenuItems1.Items.AddRange(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase() {Me.KCtxGridUpdate, Me.KCtxGridRemove})
    '
    'KCtxGridUpdate
    '
    resources.ApplyResources(Me.KCtxGridUpdate, "KCtxGridUpdate")
    '
    'KCtxGridRemove
    '
    resources.ApplyResources(Me.KCtxGridRemove, "KCtxGridRemove")
    '
    'KryptonPage3
    '
    Me.KryptonPage3.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
    Me.KryptonPage3.Flags = 65534
    Me.KryptonPage3.LastVisibleSet = True
    resources.ApplyResources(Me.KryptonPage3, "KryptonPage3")
    Me.KryptonPage3.Name = "KryptonPage3"
    Me.KryptonPage3.UniqueName = "FDE70E256C9E4F22C3B57FBCB7464018"
    '
    'KryptonCheckSet1
    '
    Me.KryptonCheckSet1.CheckButtons.Add(Me.KCheckBtnXbox)
    Me.KryptonCheckSet1.CheckButtons.Add(Me.KCheckBtnSteam)
    Me.KryptonCheckSet1.CheckButtons.Add(Me.KCheckBtnXbox360)
    Me.KryptonCheckSet1.CheckedButton = Me.KCheckBtnSteam
    '
    'ImportForm
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.KryptonGroup1)
    Me.KeyPreview = True
    Me.Name = "ImportForm"
    CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
    Me.KryptonGroup1.Panel.ResumeLayout(False)
    CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.KryptonGroup1.ResumeLayout(False)
    CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.KryptonPanel1.ResumeLayout(False)
    CType(Me.KryptonDockableWorkspace1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.KryptonDockableWorkspace1.ResumeLayout(False)
    CType(Me.KryptonWorkspaceCell1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.KryptonWorkspaceCell1.ResumeLayout(False)
    CType(Me.KryptonPageMain, System.ComponentModel.ISupportInitialize).EndInit()
    Me.KryptonPageMain.ResumeLayout(False)
    Me.KryptonPageMain.PerformLayout()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    CType(Me.KryptonDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.KryptonPage2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.KryptonPage3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.KryptonCheckSet1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents KryptonHeaderForm1 As JDHSoftware.Krypton.Toolkit.KryptonHeaderForm.KryptonHeaderForm
  Friend WithEvents KryptonDataGridView1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
  Friend WithEvents KBtnProcess As ComponentFactory.Krypton.Toolkit.KryptonButton
  Friend WithEvents KryptonPageMain As ComponentFactory.Krypton.Navigator.KryptonPage
  Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
  Friend WithEvents KryptonPage2 As ComponentFactory.Krypton.Navigator.KryptonPage
  Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
  Friend WithEvents KLblReadyImport As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
  Friend WithEvents ColumnStatus As System.Windows.Forms.DataGridViewImageColumn
  Friend WithEvents ColumnGame As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
  Friend WithEvents ColumnRemove As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewButtonColumn
  Friend WithEvents ColumnUpdate As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewButtonColumn
  Friend WithEvents KryptonContextMenuGrid As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
  Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
  Friend WithEvents KCtxGridUpdate As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
  Friend WithEvents KCtxGridRemove As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
  Friend WithEvents KLblStatus As ComponentFactory.Krypton.Toolkit.KryptonLabel
  Friend WithEvents dockingManager As ComponentFactory.Krypton.Docking.KryptonDockingManager
  Friend WithEvents KryptonDockableWorkspace1 As ComponentFactory.Krypton.Docking.KryptonDockableWorkspace
  Friend WithEvents KCheckBtnSteam As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
  Friend WithEvents KryptonWorkspaceCell1 As ComponentFactory.Krypton.Workspace.KryptonWorkspaceCell
  Friend WithEvents KCheckBtnXbox As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
  Friend WithEvents KryptonPage3 As ComponentFactory.Krypton.Navigator.KryptonPage
  Friend WithEvents KryptonCheckSet1 As ComponentFactory.Krypton.Toolkit.KryptonCheckSet
  Friend WithEvents LoadingCircle1 As MRG.Controls.UI.LoadingCircle
  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
  Friend WithEvents KLblDisplayType As ComponentFactory.Krypton.Toolkit.KryptonLabel
  Friend WithEvents KCheckBoxAdd As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
  Friend WithEvents KCheckBoxUpdate As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
  Friend WithEvents KCheckBtnXbox360 As ComponentFactory.Krypton.Toolkit.KryptonCheckButton
End Class
