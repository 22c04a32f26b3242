<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BookEditorForm
    Inherits System.Windows.Forms.Form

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
        KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        KTextBoxTitle = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        KLblTitle = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        KLblISBN = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        KTextBoxISBN = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        SuspendLayout()
        ' 
        ' KryptonButton1
        ' 
        KryptonButton1.Location = New Point(142, 180)
        KryptonButton1.Name = "KryptonButton1"
        KryptonButton1.Size = New Size(90, 25)
        KryptonButton1.TabIndex = 0
        KryptonButton1.Values.Text = "KryptonButton1"
        ' 
        ' KTextBoxTitle
        ' 
        KTextBoxTitle.Location = New Point(142, 147)
        KTextBoxTitle.Name = "KTextBoxTitle"
        KTextBoxTitle.Size = New Size(267, 23)
        KTextBoxTitle.TabIndex = 1
        ' 
        ' KLblTitle
        ' 
        KLblTitle.Location = New Point(46, 149)
        KLblTitle.Name = "KLblTitle"
        KLblTitle.Size = New Size(34, 20)
        KLblTitle.TabIndex = 2
        KLblTitle.Values.Text = "Title"
        ' 
        ' KLblISBN
        ' 
        KLblISBN.Location = New Point(46, 123)
        KLblISBN.Name = "KLblISBN"
        KLblISBN.Size = New Size(37, 20)
        KLblISBN.TabIndex = 4
        KLblISBN.Values.Text = "ISBN"
        ' 
        ' KTextBoxISBN
        ' 
        KTextBoxISBN.Location = New Point(142, 121)
        KTextBoxISBN.Name = "KTextBoxISBN"
        KTextBoxISBN.Size = New Size(267, 23)
        KTextBoxISBN.TabIndex = 3
        ' 
        ' BookEditorForm
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(KLblISBN)
        Controls.Add(KTextBoxISBN)
        Controls.Add(KLblTitle)
        Controls.Add(KTextBoxTitle)
        Controls.Add(KryptonButton1)
        Name = "BookEditorForm"
        Text = "BookEditorForm"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KTextBoxTitle As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KLblTitle As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KLblISBN As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KTextBoxISBN As ComponentFactory.Krypton.Toolkit.KryptonTextBox
End Class
