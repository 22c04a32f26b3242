<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCGameTotals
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCGameTotals))
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.KCheckBoxDepend = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TotalInitalCost = New CollectionXT.TotalUCItem()
        Me.TotalRealCost = New CollectionXT.TotalUCItem()
        Me.TotalAvgPrice = New CollectionXT.TotalUCItem()
        Me.TotalAvgPriceHour = New CollectionXT.TotalUCItem()
        Me.TotalGamesOwned = New CollectionXT.TotalUCItem()
        Me.TotalGamesNotPlayed = New CollectionXT.TotalUCItem()
        Me.TotalHours = New CollectionXT.TotalUCItem()
        Me.TotalDigital = New CollectionXT.TotalUCItem()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.Panel1)
        Me.KryptonPanel1.Controls.Add(Me.FlowLayoutPanel1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.KCheckBoxDepend)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'KCheckBoxDepend
        '
        Me.KCheckBoxDepend.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        resources.ApplyResources(Me.KCheckBoxDepend, "KCheckBoxDepend")
        Me.KCheckBoxDepend.Name = "KCheckBoxDepend"
        Me.KCheckBoxDepend.Values.Text = resources.GetString("KCheckBoxDepend.Values.Text")
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalInitalCost)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalRealCost)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalAvgPrice)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalAvgPriceHour)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalGamesOwned)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalGamesNotPlayed)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalHours)
        Me.FlowLayoutPanel1.Controls.Add(Me.TotalDigital)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'TotalInitalCost
        '
        resources.ApplyResources(Me.TotalInitalCost, "TotalInitalCost")
        Me.TotalInitalCost.BackColor = System.Drawing.Color.Transparent
        Me.TotalInitalCost.Name = "TotalInitalCost"
        '
        'TotalRealCost
        '
        resources.ApplyResources(Me.TotalRealCost, "TotalRealCost")
        Me.TotalRealCost.BackColor = System.Drawing.Color.Transparent
        Me.TotalRealCost.Name = "TotalRealCost"
        '
        'TotalAvgPrice
        '
        resources.ApplyResources(Me.TotalAvgPrice, "TotalAvgPrice")
        Me.TotalAvgPrice.BackColor = System.Drawing.Color.Transparent
        Me.TotalAvgPrice.Name = "TotalAvgPrice"
        '
        'TotalAvgPriceHour
        '
        resources.ApplyResources(Me.TotalAvgPriceHour, "TotalAvgPriceHour")
        Me.TotalAvgPriceHour.BackColor = System.Drawing.Color.Transparent
        Me.TotalAvgPriceHour.Name = "TotalAvgPriceHour"
        '
        'TotalGamesOwned
        '
        resources.ApplyResources(Me.TotalGamesOwned, "TotalGamesOwned")
        Me.TotalGamesOwned.BackColor = System.Drawing.Color.Transparent
        Me.TotalGamesOwned.Name = "TotalGamesOwned"
        '
        'TotalGamesNotPlayed
        '
        resources.ApplyResources(Me.TotalGamesNotPlayed, "TotalGamesNotPlayed")
        Me.TotalGamesNotPlayed.BackColor = System.Drawing.Color.Transparent
        Me.TotalGamesNotPlayed.Name = "TotalGamesNotPlayed"
        '
        'TotalHours
        '
        resources.ApplyResources(Me.TotalHours, "TotalHours")
        Me.TotalHours.BackColor = System.Drawing.Color.Transparent
        Me.TotalHours.Name = "TotalHours"
        '
        'TotalDigital
        '
        resources.ApplyResources(Me.TotalDigital, "TotalDigital")
        Me.TotalDigital.BackColor = System.Drawing.Color.Transparent
        Me.TotalDigital.Name = "TotalDigital"
        '
        'UCGameTotals
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonPanel1)
        Me.DoubleBuffered = True
        Me.Name = "UCGameTotals"
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TotalInitalCost As CollectionXT.TotalUCItem
    Friend WithEvents TotalRealCost As CollectionXT.TotalUCItem
    Friend WithEvents TotalAvgPrice As CollectionXT.TotalUCItem
    Friend WithEvents TotalAvgPriceHour As CollectionXT.TotalUCItem
    Friend WithEvents TotalGamesOwned As CollectionXT.TotalUCItem
    Friend WithEvents TotalGamesNotPlayed As CollectionXT.TotalUCItem
    Friend WithEvents TotalHours As CollectionXT.TotalUCItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents KCheckBoxDepend As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents TotalDigital As TotalUCItem
End Class
