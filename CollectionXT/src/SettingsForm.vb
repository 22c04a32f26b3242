' Declares the Krypton controls of a settings window: an Xbox XUID text box with embedded buttons,
' a thumbnails page with two ratio text boxes and a drop button whose context menu lists named
' ratio presets, cover-type and statistics options, and a welcome-screen button. Each control is
' declared WithEvents, so handlers elsewhere in this partial class can attach to it through
' Handles clauses.
Imports System.Net.Http
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.PalettesSelector
Imports Microsoft.AppCenter
Imports Microsoft.AppCenter.Analytics
Imports Microsoft.AppCenter.Crashes
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports log4net
Imports CollectionXT.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SettingsForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KTextBoxXuid As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    ''' <summary>
    ''' ButtonSpecAny adds a clickable button to a Krypton control's button collection, so these two
    ''' sit inside another control rather than on the form directly.
    ''' </summary>
    Friend WithEvents KBtnXboxApiSave As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KBtnSpecXboxApiXuid As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KryptonPageThumbnails As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KGroupBoxThumbnails As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KRatio2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' KRatio1 and KRatio2 hold the thumbnail ratio as two separate entries.
    ''' </summary>
    Friend WithEvents KRatio1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents PictureBox14 As PictureBox
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonDropButton1 As ComponentFactory.Krypton.Toolkit.KryptonDropButton
    ''' <summary>
    ''' This context menu is the drop-down for KryptonDropButton1; its items below are the preset
    ''' ratios it offers.
    ''' </summary>
    Friend WithEvents KContextThumbRatio As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuHeading1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KryptonContextMenuItems1 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxRatioEpicGog As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxRatioDVD As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxRatioIGDB As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxRatioSteam As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonLabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KComboBoxPreferredCoverType As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents KCheckBoxRevertBackAltCoverEmpty As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KCheckBoxStatsPieCollect As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBoxWelcome As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KBtnDisplayAndResetWelcome As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox16 As PictureBox

    ''' <summary>
    ''' Has no initializer, so it stays Nothing until some code assigns a list; reading or adding to
    ''' it before then throws.
    ''' </summary>
    Public SettingsActions As List(Of ActionsAfterFormClosed)
End Class
