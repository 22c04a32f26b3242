<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ShareGameXTForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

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

    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KLblIntro As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnShareFacebook As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KBtnShareTwitter As ComponentFactory.Krypton.Toolkit.KryptonButton

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShareGameXTForm))
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KBtnShareFacebook = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnShareTwitter = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KLblIntro = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KBtnShareFacebook)
        Me.KryptonPanel1.Controls.Add(Me.KBtnShareTwitter)
        Me.KryptonPanel1.Controls.Add(Me.KLblIntro)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KBtnShareFacebook
        '
        resources.ApplyResources(Me.KBtnShareFacebook, "KBtnShareFacebook")
        Me.KBtnShareFacebook.Name = "KBtnShareFacebook"
        Me.KBtnShareFacebook.Values.Image = CType(resources.GetObject("KBtnShareFacebook.Values.Image"), System.Drawing.Image)
        Me.KBtnShareFacebook.Values.Text = resources.GetString("KBtnShareFacebook.Values.Text")
        '
        'KBtnShareTwitter
        '
        resources.ApplyResources(Me.KBtnShareTwitter, "KBtnShareTwitter")
        Me.KBtnShareTwitter.Name = "KBtnShareTwitter"
        Me.KBtnShareTwitter.Values.Image = CType(resources.GetObject("KBtnShareTwitter.Values.Image"), System.Drawing.Image)
        Me.KBtnShareTwitter.Values.Text = resources.GetString("KBtnShareTwitter.Values.Text")
        '
        'KLblIntro
        '
        resources.ApplyResources(Me.KLblIntro, "KLblIntro")
        Me.KLblIntro.LabelStyle = ComponentFactory.Krypton.Toolkit.LabelStyle.NormalPanel
        Me.KLblIntro.Name = "KLblIntro"
        Me.KLblIntro.Values.Text = resources.GetString("KLblIntro.Values.Text")
        '
        'ShareGameXTForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "ShareGameXTForm"
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        Me.KryptonPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
