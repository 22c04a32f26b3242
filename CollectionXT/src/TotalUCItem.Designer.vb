<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TotalUCItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TotalUCItem))
        Me.KLblValue = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblTitle = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.SuspendLayout()
        '
        'KLblValue
        '
        Me.KLblValue.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.TitlePanel
        resources.ApplyResources(Me.KLblValue, "KLblValue")
        Me.KLblValue.Name = "KLblValue"
        Me.KLblValue.Values.Text = resources.GetString("KLblValue.Values.Text")
        '
        'KLblTitle
        '
        Me.KLblTitle.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.ItalicPanel
        resources.ApplyResources(Me.KLblTitle, "KLblTitle")
        Me.KLblTitle.Name = "KLblTitle"
        Me.KLblTitle.Values.Text = resources.GetString("KLblTitle.Values.Text")
        '
        'TotalUCItem
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.KLblValue)
        Me.Controls.Add(Me.KLblTitle)
        Me.DoubleBuffered = True
        Me.Name = "TotalUCItem"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KLblValue As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLblTitle As ComponentFactory.Krypton.Toolkit.KryptonLabel

End Class
