<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CrashForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CrashForm))
        Me.KDropBtnSendBug = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnIgnore = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnCopy = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KBtnClose = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonGroup()
        Me.KryptonPanel1 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonNavigator1 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KPageGeneral = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KTextBoxEmail = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBoxUser = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.KryptonLabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBoxRegion = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBoxVersion = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBoxDate = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBoxApp = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel4 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel3 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBoxException = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.KryptonPage2 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonTextBoxExStackTrace = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBoxExType = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBoxExMessage = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPage4 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeaderName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderVersion = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.KryptonPage3 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KCheckBoxScreenshot = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.PictureBoxScreenshot = New System.Windows.Forms.PictureBox()
        Me.KryptonPanel3 = New ComponentFactory.Krypton.Toolkit.KryptonPanel()
        Me.KryptonBorderEdge1 = New ComponentFactory.Krypton.Toolkit.KryptonBorderEdge()
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonGroup1.Panel.SuspendLayout()
        Me.KryptonGroup1.SuspendLayout()
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel1.SuspendLayout()
        CType(Me.KryptonNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonNavigator1.SuspendLayout()
        CType(Me.KPageGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KPageGeneral.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPage2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage2.SuspendLayout()
        CType(Me.KryptonPage4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage4.SuspendLayout()
        CType(Me.KryptonPage3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPage3.SuspendLayout()
        CType(Me.PictureBoxScreenshot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'KDropBtnSendBug
        '
        resources.ApplyResources(Me.KDropBtnSendBug, "KDropBtnSendBug")
        Me.KDropBtnSendBug.Name = "KDropBtnSendBug"
        Me.KDropBtnSendBug.Values.Image = CType(resources.GetObject("KDropBtnSendBug.Values.Image"), System.Drawing.Image)
        Me.KDropBtnSendBug.Values.Text = resources.GetString("KDropBtnSendBug.Values.Text")
        '
        'KBtnIgnore
        '
        resources.ApplyResources(Me.KBtnIgnore, "KBtnIgnore")
        Me.KBtnIgnore.Name = "KBtnIgnore"
        Me.KBtnIgnore.Values.Image = CType(resources.GetObject("KBtnIgnore.Values.Image"), System.Drawing.Image)
        Me.KBtnIgnore.Values.Text = resources.GetString("KBtnIgnore.Values.Text")
        '
        'KBtnCopy
        '
        resources.ApplyResources(Me.KBtnCopy, "KBtnCopy")
        Me.KBtnCopy.Name = "KBtnCopy"
        Me.KBtnCopy.Values.Image = CType(resources.GetObject("KBtnCopy.Values.Image"), System.Drawing.Image)
        Me.KBtnCopy.Values.Text = resources.GetString("KBtnCopy.Values.Text")
        '
        'KBtnClose
        '
        resources.ApplyResources(Me.KBtnClose, "KBtnClose")
        Me.KBtnClose.Name = "KBtnClose"
        Me.KBtnClose.Values.Image = CType(resources.GetObject("KBtnClose.Values.Image"), System.Drawing.Image)
        Me.KBtnClose.Values.Text = resources.GetString("KBtnClose.Values.Text")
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
        Me.KryptonGroup1.Panel.Controls.Add(Me.KryptonPanel3)
        '
        'KryptonPanel1
        '
        Me.KryptonPanel1.Controls.Add(Me.KryptonNavigator1)
        resources.ApplyResources(Me.KryptonPanel1, "KryptonPanel1")
        Me.KryptonPanel1.Name = "KryptonPanel1"
        '
        'KryptonNavigator1
        '
        Me.KryptonNavigator1.Button.ButtonDisplayLogic = CType(3, ComponentFactory.Krypton.Navigator.ButtonDisplayLogic)
        Me.KryptonNavigator1.Button.CloseButtonAction = ComponentFactory.Krypton.Navigator.CloseButtonAction.None
        Me.KryptonNavigator1.Button.CloseButtonDisplay = CType(0, ComponentFactory.Krypton.Navigator.ButtonDisplay)
        resources.ApplyResources(Me.KryptonNavigator1, "KryptonNavigator1")
        Me.KryptonNavigator1.Name = "KryptonNavigator1"
        Me.KryptonNavigator1.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KPageGeneral, Me.KryptonPage2, Me.KryptonPage4, Me.KryptonPage3})
        Me.KryptonNavigator1.SelectedIndex = 0
        '
        'KPageGeneral
        '
        Me.KPageGeneral.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        resources.ApplyResources(Me.KPageGeneral, "KPageGeneral")
        Me.KPageGeneral.Controls.Add(Me.KTextBoxEmail)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel6)
        Me.KPageGeneral.Controls.Add(Me.KryptonTextBoxUser)
        Me.KPageGeneral.Controls.Add(Me.KryptonWrapLabel1)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel7)
        Me.KPageGeneral.Controls.Add(Me.KryptonTextBoxRegion)
        Me.KPageGeneral.Controls.Add(Me.KryptonTextBoxVersion)
        Me.KPageGeneral.Controls.Add(Me.KryptonTextBoxDate)
        Me.KPageGeneral.Controls.Add(Me.KryptonTextBoxApp)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel5)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel4)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel3)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel2)
        Me.KPageGeneral.Controls.Add(Me.KryptonLabel1)
        Me.KPageGeneral.Controls.Add(Me.KryptonTextBoxException)
        Me.KPageGeneral.Controls.Add(Me.PictureBox1)
        Me.KPageGeneral.Flags = 65534
        Me.KPageGeneral.LastVisibleSet = True
        Me.KPageGeneral.Name = "KPageGeneral"
        Me.KPageGeneral.UniqueName = "0C83157E291647028980FE058A82CC2D"
        '
        'KTextBoxEmail
        '
        resources.ApplyResources(Me.KTextBoxEmail, "KTextBoxEmail")
        Me.KTextBoxEmail.Name = "KTextBoxEmail"
        Me.KTextBoxEmail.StateCommon.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(209, Byte), Integer))
        '
        'KryptonLabel6
        '
        resources.ApplyResources(Me.KryptonLabel6, "KryptonLabel6")
        Me.KryptonLabel6.Name = "KryptonLabel6"
        Me.KryptonLabel6.Values.Text = resources.GetString("KryptonLabel6.Values.Text")
        '
        'KryptonTextBoxUser
        '
        resources.ApplyResources(Me.KryptonTextBoxUser, "KryptonTextBoxUser")
        Me.KryptonTextBoxUser.Name = "KryptonTextBoxUser"
        Me.KryptonTextBoxUser.StateCommon.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(209, Byte), Integer))
        '
        'KryptonWrapLabel1
        '
        resources.ApplyResources(Me.KryptonWrapLabel1, "KryptonWrapLabel1")
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.Name = "KryptonWrapLabel1"
        Me.KryptonWrapLabel1.UseCompatibleTextRendering = True
        '
        'KryptonLabel7
        '
        Me.KryptonLabel7.LabelStyle = CType(1, ComponentFactory.Krypton.Toolkit.LabelStyle)
        resources.ApplyResources(Me.KryptonLabel7, "KryptonLabel7")
        Me.KryptonLabel7.Name = "KryptonLabel7"
        Me.KryptonLabel7.Values.Text = resources.GetString("KryptonLabel7.Values.Text")
        '
        'KryptonTextBoxRegion
        '
        resources.ApplyResources(Me.KryptonTextBoxRegion, "KryptonTextBoxRegion")
        Me.KryptonTextBoxRegion.Name = "KryptonTextBoxRegion"
        Me.KryptonTextBoxRegion.ReadOnly = True
        '
        'KryptonTextBoxVersion
        '
        resources.ApplyResources(Me.KryptonTextBoxVersion, "KryptonTextBoxVersion")
        Me.KryptonTextBoxVersion.Name = "KryptonTextBoxVersion"
        Me.KryptonTextBoxVersion.ReadOnly = True
        '
        'KryptonTextBoxDate
        '
        resources.ApplyResources(Me.KryptonTextBoxDate, "KryptonTextBoxDate")
        Me.KryptonTextBoxDate.Name = "KryptonTextBoxDate"
        Me.KryptonTextBoxDate.ReadOnly = True
        '
        'KryptonTextBoxApp
        '
        resources.ApplyResources(Me.KryptonTextBoxApp, "KryptonTextBoxApp")
        Me.KryptonTextBoxApp.Name = "KryptonTextBoxApp"
        Me.KryptonTextBoxApp.ReadOnly = True
        '
        'KryptonLabel5
        '
        resources.ApplyResources(Me.KryptonLabel5, "KryptonLabel5")
        Me.KryptonLabel5.Name = "KryptonLabel5"
        Me.KryptonLabel5.Values.Text = resources.GetString("KryptonLabel5.Values.Text")
        '
        'KryptonLabel4
        '
        resources.ApplyResources(Me.KryptonLabel4, "KryptonLabel4")
        Me.KryptonLabel4.Name = "KryptonLabel4"
        Me.KryptonLabel4.Values.Text = resources.GetString("KryptonLabel4.Values.Text")
        '
        'KryptonLabel3
        '
        resources.ApplyResources(Me.KryptonLabel3, "KryptonLabel3")
        Me.KryptonLabel3.Name = "KryptonLabel3"
        Me.KryptonLabel3.Values.Text = resources.GetString("KryptonLabel3.Values.Text")
        '
        'KryptonLabel2
        '
        resources.ApplyResources(Me.KryptonLabel2, "KryptonLabel2")
        Me.KryptonLabel2.Name = "KryptonLabel2"
        Me.KryptonLabel2.Values.Text = resources.GetString("KryptonLabel2.Values.Text")
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.LabelStyle = CType(1, ComponentFactory.Krypton.Toolkit.LabelStyle)
        resources.ApplyResources(Me.KryptonLabel1, "KryptonLabel1")
        Me.KryptonLabel1.Name = "KryptonLabel1"
        Me.KryptonLabel1.Values.Text = resources.GetString("KryptonLabel1.Values.Text")
        '
        'KryptonTextBoxException
        '
        resources.ApplyResources(Me.KryptonTextBoxException, "KryptonTextBoxException")
        Me.KryptonTextBoxException.Name = "KryptonTextBoxException"
        Me.KryptonTextBoxException.ReadOnly = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'KryptonPage2
        '
        Me.KryptonPage2.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage2.Controls.Add(Me.KryptonTextBoxExStackTrace)
        Me.KryptonPage2.Controls.Add(Me.KryptonLabel10)
        Me.KryptonPage2.Controls.Add(Me.KryptonLabel9)
        Me.KryptonPage2.Controls.Add(Me.KryptonTextBoxExType)
        Me.KryptonPage2.Controls.Add(Me.KryptonTextBoxExMessage)
        Me.KryptonPage2.Controls.Add(Me.KryptonLabel8)
        Me.KryptonPage2.Flags = 65534
        Me.KryptonPage2.LastVisibleSet = True
        resources.ApplyResources(Me.KryptonPage2, "KryptonPage2")
        Me.KryptonPage2.Name = "KryptonPage2"
        Me.KryptonPage2.UniqueName = "7B1A701B6667402DB18014D608679FF1"
        '
        'KryptonTextBoxExStackTrace
        '
        resources.ApplyResources(Me.KryptonTextBoxExStackTrace, "KryptonTextBoxExStackTrace")
        Me.KryptonTextBoxExStackTrace.Name = "KryptonTextBoxExStackTrace"
        Me.KryptonTextBoxExStackTrace.ReadOnly = True
        '
        'KryptonLabel10
        '
        resources.ApplyResources(Me.KryptonLabel10, "KryptonLabel10")
        Me.KryptonLabel10.Name = "KryptonLabel10"
        Me.KryptonLabel10.Values.Text = resources.GetString("KryptonLabel10.Values.Text")
        '
        'KryptonLabel9
        '
        resources.ApplyResources(Me.KryptonLabel9, "KryptonLabel9")
        Me.KryptonLabel9.Name = "KryptonLabel9"
        Me.KryptonLabel9.Values.Text = resources.GetString("KryptonLabel9.Values.Text")
        '
        'KryptonTextBoxExType
        '
        resources.ApplyResources(Me.KryptonTextBoxExType, "KryptonTextBoxExType")
        Me.KryptonTextBoxExType.Name = "KryptonTextBoxExType"
        Me.KryptonTextBoxExType.ReadOnly = True
        '
        'KryptonTextBoxExMessage
        '
        resources.ApplyResources(Me.KryptonTextBoxExMessage, "KryptonTextBoxExMessage")
        Me.KryptonTextBoxExMessage.Name = "KryptonTextBoxExMessage"
        Me.KryptonTextBoxExMessage.ReadOnly = True
        '
        'KryptonLabel8
        '
        resources.ApplyResources(Me.KryptonLabel8, "KryptonLabel8")
        Me.KryptonLabel8.Name = "KryptonLabel8"
        Me.KryptonLabel8.Values.Text = resources.GetString("KryptonLabel8.Values.Text")
        '
        'KryptonPage4
        '
        Me.KryptonPage4.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage4.Controls.Add(Me.ListView1)
        Me.KryptonPage4.Flags = 65534
        Me.KryptonPage4.LastVisibleSet = True
        resources.ApplyResources(Me.KryptonPage4, "KryptonPage4")
        Me.KryptonPage4.Name = "KryptonPage4"
        Me.KryptonPage4.UniqueName = "01CF4BAE2E6F49792CBD175260631742"
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderName, Me.ColumnHeaderVersion, Me.ColumnHeaderDate})
        resources.ApplyResources(Me.ListView1, "ListView1")
        Me.ListView1.HideSelection = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderName
        '
        resources.ApplyResources(Me.ColumnHeaderName, "ColumnHeaderName")
        '
        'ColumnHeaderVersion
        '
        resources.ApplyResources(Me.ColumnHeaderVersion, "ColumnHeaderVersion")
        '
        'ColumnHeaderDate
        '
        resources.ApplyResources(Me.ColumnHeaderDate, "ColumnHeaderDate")
        '
        'KryptonPage3
        '
        Me.KryptonPage3.AutoHiddenSlideSize = New System.Drawing.Size(200, 200)
        Me.KryptonPage3.Controls.Add(Me.KCheckBoxScreenshot)
        Me.KryptonPage3.Controls.Add(Me.PictureBoxScreenshot)
        Me.KryptonPage3.Flags = 65534
        Me.KryptonPage3.LastVisibleSet = True
        resources.ApplyResources(Me.KryptonPage3, "KryptonPage3")
        Me.KryptonPage3.Name = "KryptonPage3"
        Me.KryptonPage3.UniqueName = "2773D99DB21F4E808EB20DCC53BE55B6"
        '
        'KCheckBoxScreenshot
        '
        resources.ApplyResources(Me.KCheckBoxScreenshot, "KCheckBoxScreenshot")
        Me.KCheckBoxScreenshot.Name = "KCheckBoxScreenshot"
        Me.KCheckBoxScreenshot.Values.Text = resources.GetString("KCheckBoxScreenshot.Values.Text")
        '
        'PictureBoxScreenshot
        '
        resources.ApplyResources(Me.PictureBoxScreenshot, "PictureBoxScreenshot")
        Me.PictureBoxScreenshot.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxScreenshot.Name = "PictureBoxScreenshot"
        Me.PictureBoxScreenshot.TabStop = False
        '
        'KryptonPanel3
        '
        Me.KryptonPanel3.Controls.Add(Me.KBtnIgnore)
        Me.KryptonPanel3.Controls.Add(Me.KBtnCopy)
        Me.KryptonPanel3.Controls.Add(Me.KDropBtnSendBug)
        Me.KryptonPanel3.Controls.Add(Me.KBtnClose)
        Me.KryptonPanel3.Controls.Add(Me.KryptonBorderEdge1)
        resources.ApplyResources(Me.KryptonPanel3, "KryptonPanel3")
        Me.KryptonPanel3.Name = "KryptonPanel3"
        '
        'KryptonBorderEdge1
        '
        resources.ApplyResources(Me.KryptonBorderEdge1, "KryptonBorderEdge1")
        Me.KryptonBorderEdge1.Name = "KryptonBorderEdge1"
        '
        'CrashForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.KryptonGroup1)
        Me.KeyPreview = True
        Me.Name = "CrashForm"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        CType(Me.KryptonGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.Panel.ResumeLayout(False)
        CType(Me.KryptonGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonGroup1.ResumeLayout(False)
        CType(Me.KryptonPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel1.ResumeLayout(False)
        CType(Me.KryptonNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonNavigator1.ResumeLayout(False)
        CType(Me.KPageGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KPageGeneral.ResumeLayout(False)
        Me.KPageGeneral.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPage2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage2.ResumeLayout(False)
        Me.KryptonPage2.PerformLayout()
        CType(Me.KryptonPage4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage4.ResumeLayout(False)
        CType(Me.KryptonPage3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPage3.ResumeLayout(False)
        Me.KryptonPage3.PerformLayout()
        CType(Me.PictureBoxScreenshot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KryptonPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonPanel3.ResumeLayout(False)
        Me.KryptonPanel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents KryptonNavigator1 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KPageGeneral As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage2 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonTextBoxUser As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBoxRegion As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBoxVersion As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBoxDate As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBoxApp As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBoxException As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonTextBoxExStackTrace As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBoxExType As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBoxExMessage As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnCopy As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KBtnClose As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonPage4 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents KryptonPage3 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents ColumnHeaderName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents KTextBoxEmail As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KBtnIgnore As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KCheckBoxScreenshot As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PictureBoxScreenshot As System.Windows.Forms.PictureBox
    Friend WithEvents KDropBtnSendBug As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents KryptonPanel1 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonPanel3 As ComponentFactory.Krypton.Toolkit.KryptonPanel
    Friend WithEvents KryptonBorderEdge1 As ComponentFactory.Krypton.Toolkit.KryptonBorderEdge

End Class
