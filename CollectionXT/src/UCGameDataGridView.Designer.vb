Imports JDHSoftware.Krypton.Toolkit

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameDataGridView
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameDataGridView))
        Dim OutlookGridGroupCollection1 As JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.OutlookGridGroupCollection = New JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.OutlookGridGroupCollection()
        Me.KLblDGVNoGames = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.OutlookGrid = New JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.KryptonOutlookGrid()
        Me.KryptonOutlookGridGroupBox1 = New JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.KryptonOutlookGridGroupBox()
        CType(Me.OutlookGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KLblDGVNoGames
        '
        resources.ApplyResources(Me.KLblDGVNoGames, "KLblDGVNoGames")
        Me.KLblDGVNoGames.Name = "KLblDGVNoGames"
        Me.KLblDGVNoGames.Values.Text = resources.GetString("KLblDGVNoGames.Values.Text")
        '
        'OutlookGrid
        '
        Me.OutlookGrid.AllowDrop = True
        Me.OutlookGrid.AllowUserToAddRows = False
        Me.OutlookGrid.AllowUserToDeleteRows = False
        Me.OutlookGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.OutlookGrid, "OutlookGrid")
        Me.OutlookGrid.FillMode = JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.FillMode.None
        Me.OutlookGrid.GridStyles.Style = ComponentFactory.Krypton.Toolkit.DataGridViewStyle.Mixed
        Me.OutlookGrid.GridStyles.StyleBackground = ComponentFactory.Krypton.Toolkit.PaletteBackStyle.GridBackgroundSheet
        Me.OutlookGrid.GroupBox = Me.KryptonOutlookGridGroupBox1
        Me.OutlookGrid.GroupCollection = OutlookGridGroupCollection1
        Me.OutlookGrid.HideOuterBorders = True
        Me.OutlookGrid.MultiSelect = False
        Me.OutlookGrid.Name = "OutlookGrid"
        Me.OutlookGrid.PreviousSelectedGroupRow = -1
        Me.OutlookGrid.ReadOnly = True
        Me.OutlookGrid.RowHeadersVisible = False
        Me.OutlookGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.OutlookGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OutlookGrid.ShowLines = False
        '
        'KryptonOutlookGridGroupBox1
        '
        Me.KryptonOutlookGridGroupBox1.AllowDrop = True
        Me.KryptonOutlookGridGroupBox1.Border.DrawBorders = ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom
        resources.ApplyResources(Me.KryptonOutlookGridGroupBox1, "KryptonOutlookGridGroupBox1")
        Me.KryptonOutlookGridGroupBox1.Name = "KryptonOutlookGridGroupBox1"
        '
        'UCGameDataGridView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.KLblDGVNoGames)
        Me.Controls.Add(Me.OutlookGrid)
        Me.Controls.Add(Me.KryptonOutlookGridGroupBox1)
        Me.Name = "UCGameDataGridView"
        CType(Me.OutlookGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OutlookGrid As KryptonOutlookGrid.KryptonOutlookGrid
    Friend WithEvents KryptonOutlookGridGroupBox1 As KryptonOutlookGrid.KryptonOutlookGridGroupBox
    Friend WithEvents KLblDGVNoGames As ComponentFactory.Krypton.Toolkit.KryptonLabel

End Class
