<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCThirdLibrary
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

    ' REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    ' Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    ' Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.KlinkLblWebsite = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KLblDescription = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLblTitle = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KLinkLblLicense = New ComponentFactory.Krypton.Toolkit.KryptonLinkLabel()
        Me.KryptonToolTip1 = New JDHSoftware.Krypton.Toolkit.KryptonTooltip.KryptonToolTip()
        Me.SuspendLayout()
        '
        'KlinkLblWebsite
        '
        Me.KlinkLblWebsite.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KlinkLblWebsite.Location = New System.Drawing.Point(5, 39)
        Me.KlinkLblWebsite.Name = "KlinkLblWebsite"
        Me.KlinkLblWebsite.Size = New System.Drawing.Size(55, 20)
        Me.KlinkLblWebsite.TabIndex = 5
        Me.KlinkLblWebsite.Values.Text = "Website"
        '
        'KLblDescription
        '
        Me.KLblDescription.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblDescription.Location = New System.Drawing.Point(6, 21)
        Me.KLblDescription.Name = "KLblDescription"
        Me.KLblDescription.Size = New System.Drawing.Size(73, 20)
        Me.KLblDescription.TabIndex = 103
        Me.KLblDescription.Values.Text = "Description"
        '
        'KLblTitle
        '
        Me.KLblTitle.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.BoldPanel
        Me.KLblTitle.Location = New System.Drawing.Point(6, 3)
        Me.KLblTitle.Name = "KLblTitle"
        Me.KLblTitle.Size = New System.Drawing.Size(36, 20)
        Me.KLblTitle.TabIndex = 104
        Me.KLblTitle.Values.Text = "Title"
        '
        'KLinkLblLicense
        '
        Me.KLinkLblLicense.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLinkLblLicense.Location = New System.Drawing.Point(57, 39)
        Me.KLinkLblLicense.Name = "KLinkLblLicense"
        Me.KLinkLblLicense.Size = New System.Drawing.Size(50, 20)
        Me.KLinkLblLicense.TabIndex = 105
        Me.KLinkLblLicense.Values.Text = "License"
        '
        'UCThirdLibrary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.KLinkLblLicense)
        Me.Controls.Add(Me.KLblTitle)
        Me.Controls.Add(Me.KLblDescription)
        Me.Controls.Add(Me.KlinkLblWebsite)
        Me.Name = "UCThirdLibrary"
        Me.Size = New System.Drawing.Size(310, 64)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents KlinkLblWebsite As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KLblDescription As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLblTitle As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLinkLblLicense As ComponentFactory.Krypton.Toolkit.KryptonLinkLabel
    Friend WithEvents KryptonToolTip1 As JDHSoftware.Krypton.Toolkit.KryptonTooltip.KryptonToolTip
End Class
