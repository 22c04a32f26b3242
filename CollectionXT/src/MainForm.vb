' Builds the application's main Krypton window and runs its startup sequence in the constructor. A
' splash screen is shown first and the designer controls are created next; only after that are the
' Krypton, ribbon, docking and workspace texts replaced with localized strings, because those
' objects exist only after InitializeComponent. Directories and options are initialized before
' analytics are switched on or off, since the opt-in flag comes from the loaded options. The game
' database connection is opened before the schema check and upgrade run against it, and
' command-line arguments are read last.
Imports CollectionXT.Data
Imports ImageListView.Native
Imports ComponentFactory.Krypton.Toolkit
Imports System
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports Microsoft.Web.WebView2.WinForms
Imports Microsoft.Web.WebView2.Core
Imports ImageListView
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Text
Imports ComponentFactory.Krypton.Navigator
Imports log4net
Imports Microsoft.AppCenter.Crashes
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Workspace
Imports ComponentFactory.Krypton.Docking
Imports ImageListView.ImageListViewEnums
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

    ''' <summary>
    ''' Designer-created ribbon groups and buttons, context menus, menu items, a palette and button
    ''' specs. Declaring them WithEvents lets Handles clauses bind to their events.
    ''' </summary>
    Friend WithEvents KryptonRibbonGroupTriple32 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonLikeGxt As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KryptonRibbonGroupTriple33 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents KRibbonBtnSteamSync As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents KCTxRestore As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems5 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCTxRestoreItemLocal As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCTxRestoreMenuHeadingOnline As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KCTxRestoreItemOneDrive As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxImportConfigXbox As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxSync As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents KryptonContextMenuItems6 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxSyncMISteam As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxSyncMIXbox As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KCtxGridMenuItemEditPH As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem
    Friend WithEvents KryptonPalette1 As ComponentFactory.Krypton.Toolkit.KryptonPalette
    Friend WithEvents KCtxStatistics As ComponentFactory.Krypton.Toolkit.KryptonContextMenu
    Friend WithEvents BtnSpecColTypeGames As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents BtnSpecColTypeBooks As ComponentFactory.Krypton.Toolkit.ButtonSpecAny
    Friend WithEvents KryptonContextMenuHeading6 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuHeading
    Friend WithEvents KryptonContextMenuItems7 As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItems
    Friend WithEvents KCtxLayoutManage As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem

    ''' <summary>
    ''' Set to True in the constructor right after the controls are built. The constructor does not
    ''' clear it, so it stays True until other code resets it.
    ''' </summary>
    Private DisableEventsTemp As Boolean
    Private versionLayout As Integer
    Private ribbonContextList As List(Of String)
    ''' <summary>
    ''' Public so code outside the form can read it. The constructor starts it at False.
    ''' </summary>
    Public ToRestart As Boolean
    Private countStatsPages As Integer
    Private needSuspendLoading = False
    Private trackingTimeGames As New Dictionary(Of Integer, Game)

    ''' <summary>
    ''' Steps here run in a fixed order. Localized strings need the splash and controls to exist,
    ''' analytics need the loaded options, and the database upgrade needs the opened connection.
    ''' </summary>
    Public Sub New(args As String())

        ToRestart = False
        ' Starts at zero for every new form instance.
        countStatsPages = 0

        'Show splashscreen if needed
        SplashScreenManager.ShowForm(TypeOfSplash.SplashForm, LangManager.Instance.GetString("SplashInitApplication"))

        'Init controls
        InitializeComponent()

        'Disable events while loading
        DisableEventsTemp = True

        ' Starts as an empty list and the layout version starts at zero before any layout or
        ' ribbon context work happens.
        ribbonContextList = New List(Of String)
        versionLayout = 0

        'Translate Toolkit controls
        KryptonDefaultTranslations()

        'Initialize all directories
        PublicFcts.InitializeDirectories()

        'Load options
        Options.Instance.Initialize()

        ' Analytics pour l'anonymat
        Crashes.SetEnabledAsync(Options.Instance.AnalyticsData)
        ' Crash reporting and usage analytics follow the same AnalyticsData option, so opting out
        ' turns off both. This must come after Options.Instance.Initialize so the value read is
        ' the loaded setting.
        Microsoft.AppCenter.Analytics.Analytics.SetEnabledAsync(Options.Instance.AnalyticsData)
        ' Records that the main form started. When the option has disabled analytics, App Center
        ' does not send the event.
        Microsoft.AppCenter.Analytics.Analytics.TrackEvent("MainForm")

        SplashScreenManager.UdpateStatusText(LangManager.Instance.GetString("SplashLoadingDatabase"), TypeOfMessage.Normal)
        ' Only the connection for the Game collection type is opened here. The next step reads
        ' that same Connection object.
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()

        Try
            ' Checks the schema of the game database and upgrades it through the connection opened
            ' just above.
            CollectionXT.Data.Database.CheckAndUpgradeDatabase(DatabaseWrapper.Instance(EnumCollectionType.Game).Connection)
        Catch ex As Exception
            ' The exception goes to PublicFcts.CrashException together with the analytics opt-in
            ' flag, and it does not propagate out of the constructor.
            PublicFcts.CrashException(ex, Options.Instance.AnalyticsData)
        End Try

        'Handle Arguments
        If args.Length > 1 Then
            For Each arg In args
                ' The match is against the whole argument string. A repeated "nocover" just sets
                ' the flag again.
                If arg = "nocover" Then
                    DataManager.Instance.ForceNoCover = True
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies localized text from LangManager into the toolkit's built-in strings, so standard
    ''' buttons, ribbon menus, docking menus and workspace menus appear in the chosen language. Each
    ''' value is looked up by a fixed resource key.
    ''' </summary>
    Private Sub KryptonDefaultTranslations()
        'Translate Toolkit controls
        KryptonManager1.GlobalStrings.Abort = LangManager.Instance.GetString("KryptonManagerGlobalStringsAbort")
        KryptonManager1.GlobalStrings.Cancel = LangManager.Instance.GetString("KryptonManagerGlobalStringsCancel")
        KryptonManager1.GlobalStrings.Close = LangManager.Instance.GetString("KryptonManagerGlobalStringsClose")
        KryptonManager1.GlobalStrings.Ignore = LangManager.Instance.GetString("KryptonManagerGlobalStringsIgnore")
        KryptonManager1.GlobalStrings.Retry = LangManager.Instance.GetString("KryptonManagerGlobalStringsRetry")
        KryptonManager1.GlobalStrings.Today = LangManager.Instance.GetString("KryptonManagerGlobalStringsToday")
        KryptonManager1.GlobalStrings.Yes = LangManager.Instance.GetString("KryptonManagerGlobalStringsYes")
        KryptonManager1.GlobalStrings.No = LangManager.Instance.GetString("KryptonManagerGlobalStringsNo")

        ' Ribbon strings cover the quick access toolbar, color picker and recent documents texts,
        ' plus the application button caption.
        KryptonRibbon.RibbonStrings.CustomizeQuickAccessToolbar = LangManager.Instance.GetString("RibbonStringsCustomizeQuickAccessToolbar")
        KryptonRibbon.RibbonStrings.Minimize = LangManager.Instance.GetString("RibbonStringsMinimize")
        KryptonRibbon.RibbonStrings.AppButtonKeyTip = LangManager.Instance.GetString("RibbonStringsAppButtonKeyTip")
        KryptonRibbon.RibbonStrings.MoreColors = LangManager.Instance.GetString("RibbonStringsMoreColors")
        KryptonRibbon.RibbonStrings.NoColor = LangManager.Instance.GetString("RibbonStringsNoColor")
        KryptonRibbon.RibbonStrings.RecentDocuments = LangManager.Instance.GetString("RibbonStringsRecentDocuments")
        KryptonRibbon.RibbonStrings.RecentColors = LangManager.Instance.GetString("RibbonStringsRecentColors")
        KryptonRibbon.RibbonStrings.ShowQATAboveRibbon = LangManager.Instance.GetString("RibbonStringsShowQATAboveRibbon")
        KryptonRibbon.RibbonStrings.ShowQATBelowRibbon = LangManager.Instance.GetString("RibbonStringsShowQATBelowRibbon")
        KryptonRibbon.RibbonStrings.ShowAboveRibbon = LangManager.Instance.GetString("RibbonStringsShowAboveRibbon")
        KryptonRibbon.RibbonStrings.ShowBelowRibbon = LangManager.Instance.GetString("RibbonStringsShowBelowRibbon")
        KryptonRibbon.RibbonStrings.StandardColors = LangManager.Instance.GetString("RibbonStringsStandardColors")
        KryptonRibbon.RibbonStrings.ThemeColors = LangManager.Instance.GetString("RibbonStringsThemeColors")
        KryptonRibbon.RibbonAppButton.AppButtonText = LangManager.Instance.GetString("RibbonAppButtonText")

        ' Docking manager strings are the captions of the auto-hide, close, dock, float, hide,
        ' tabbed document and window location commands on dockable pages.
        KryptonDockingManager.Strings.TextAutoHide = LangManager.Instance.GetString("DockingManagerStringsTextAutoHide")
        KryptonDockingManager.Strings.TextClose = LangManager.Instance.GetString("DockingManagerStringsTextClose")
        KryptonDockingManager.Strings.TextCloseAllButThis = LangManager.Instance.GetString("DockingManagerStringsTextCloseAllButThis")
        KryptonDockingManager.Strings.TextDock = LangManager.Instance.GetString("DockingManagerStringsTextDock")
        KryptonDockingManager.Strings.TextFloat = LangManager.Instance.GetString("DockingManagerStringsTextFloat")
        KryptonDockingManager.Strings.TextHide = LangManager.Instance.GetString("DockingManagerStringsTextHide")
        KryptonDockingManager.Strings.TextTabbedDocument = LangManager.Instance.GetString("DockingManagerStringsTextTabbedDocument")
        KryptonDockingManager.Strings.TextWindowLocation = LangManager.Instance.GetString("DockingManagerStringsTextWindowLocation")

        ' Workspace context menu texts cover closing, moving, splitting, rebalancing, maximizing
        ' and restoring the main workspace cells.
        KryptonDockableWorkspaceMain.ContextMenus.TextClose = LangManager.Instance.GetString("WorkspaceMenusTextClose")
        KryptonDockableWorkspaceMain.ContextMenus.TextCloseAllButThis = LangManager.Instance.GetString("WorkspaceMenusTextCloseAllButThis")
        KryptonDockableWorkspaceMain.ContextMenus.TextMoveNext = LangManager.Instance.GetString("WorkspaceMenusTextMoveNext")
        KryptonDockableWorkspaceMain.ContextMenus.TextMovePrevious = LangManager.Instance.GetString("WorkspaceMenusTextMovePrevious")
        KryptonDockableWorkspaceMain.ContextMenus.TextSplitVertical = LangManager.Instance.GetString("WorkspaceMenusTextSplitVertical")
        KryptonDockableWorkspaceMain.ContextMenus.TextSplitHorizontal = LangManager.Instance.GetString("WorkspaceMenusTextSplitHorizontal")
        KryptonDockableWorkspaceMain.ContextMenus.TextRebalance = LangManager.Instance.GetString("WorkspaceMenusTextRebalance")
        KryptonDockableWorkspaceMain.ContextMenus.TextMaximize = LangManager.Instance.GetString("WorkspaceMenusTextMaximize")
        KryptonDockableWorkspaceMain.ContextMenus.TextRestore = LangManager.Instance.GetString("WorkspaceMenusTextRestore")

    End Sub

End Class
