Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Ribbon

''' <summary>
''' The data folder that every test class starts from: settings saved with logging on at Info (the
''' log is set up once per process, at its first use) and without the start's dialogs.
''' </summary>
Module TestSetup
    Public ReadOnly Root As String = Init()

    Private Function Init() As String
        Dim r = Environment.GetEnvironmentVariable("COLLECTIONXT_DATA_ROOT")
        If String.IsNullOrEmpty(r) Then
            r = Path.Combine(Path.GetTempPath(), "cxt-tests-" & Guid.NewGuid().ToString("N"))
            Environment.SetEnvironmentVariable("COLLECTIONXT_DATA_ROOT", r)
        End If
        PublicFcts.InitializeDirectories()
        Options.Instance.Initialize()
        Options.Instance.Logging = True
        Options.Instance.LoggingLevelThreshold = log4net.Core.Level.Info
        Options.Instance.ShowWelcomeScreen = False
        Options.Instance.AutoCheckUpdates = False
        Options.Instance.Save()
        ' Mono's WinForms posts every Await continuation to the thread where the first
        ' WindowsFormsSynchronizationContext was made: the tests' thread, not a splash screen's.
        Dim context As New WindowsFormsSynchronizationContext()
        Return r
    End Function

    ''' <summary>
    ''' Runs the main window until act has run once it is shown, then closes it. The modal windows
    ''' opened meanwhile go to answer (the top one first); without answer they are cancelled.
    ''' </summary>
    Public Sub RunMainForm(act As Action(Of MainForm), Optional answer As Action(Of Form) = Nothing, Optional args As String() = Nothing)
        Dim failure As Exception = Nothing
        SplashScreenManager.ShowForm(TypeOfSplash.SplashForm)
        Dim limit = Date.Now.AddSeconds(10)
        While Not Application.OpenForms.OfType(Of SplashScreenFormBase)().Any(Function(s) s.IsHandleCreated) AndAlso Date.Now < limit
            Threading.Thread.Sleep(20)
        End While
        Dim frm As New MainForm(If(args, New String() {"CollectionXT.exe"}))
        Dim dismiss As New Timer With {.Interval = 100}
        AddHandler dismiss.Tick, Sub()
                                     Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x IsNot frm AndAlso x.Modal)
                                     If top Is Nothing Then Return
                                     If answer Is Nothing Then top.DialogResult = DialogResult.Cancel Else answer(top)
                                 End Sub
        dismiss.Start()
        AddHandler frm.Shown, Sub() frm.BeginInvoke(New Action(Sub()
                                                                   Try
                                                                       act(frm)
                                                                   Catch ex As Exception
                                                                       failure = ex
                                                                   End Try
                                                                   frm.Close()
                                                               End Sub))
        Application.Run(frm)
        dismiss.Stop()
        frm.Dispose()
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Settings without the welcome wizard and the update check, for the tests after the first start.</summary>
    Public Sub QuietStart()
        If Not File.Exists(PublicFcts.GetSettingsFile()) Then RunMainForm(Sub(f) Return)
        Options.Instance.Initialize()
        Options.Instance.ShowWelcomeScreen = False
        Options.Instance.AutoCheckUpdates = False
        Options.Instance.Save()
    End Sub

    ''' <summary>The database of the data folder, opened, upgraded and loaded as the program starts it.</summary>
    Public Sub OpenData()
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        Data.Database.CheckAndUpgradeDatabase(DatabaseWrapper.Instance(EnumCollectionType.Game).Connection)
        DataManager.Instance.Initialize(EnumCollectionType.Game)
    End Sub

    ''' <summary>Runs the message loop (the awaits resume on it) until the condition holds; fails after the timeout.</summary>
    Public Sub Pump(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim limit = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(condition(), "timed out")
    End Sub

    ''' <summary>The ribbon button with that text, its tab selected so that it shows.</summary>
    Public Function RibbonButton(main As Form, text As String) As KryptonRibbonGroupButton
        Dim ribbon = main.Controls.OfType(Of KryptonRibbon)().Single()
        For Each rt As KryptonRibbonTab In ribbon.RibbonTabs
            Dim b = rt.Groups.SelectMany(Function(g) g.Items).OfType(Of KryptonRibbonGroupTriple)().
                SelectMany(Function(t) t.Items).OfType(Of KryptonRibbonGroupButton)().SingleOrDefault(Function(x) x.TextLine1 = text)
            If b IsNot Nothing Then ribbon.SelectedTab = rt : Return b
        Next
        Return Nothing
    End Function

    ''' <summary>The control of that name below parent.</summary>
    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Every control of type T below parent.</summary>
    Public Function FindAll(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) If(TypeOf c Is T, {DirectCast(c, T)}, {}).Concat(FindAll(Of T)(c)))
    End Function

    ''' <summary>The first control of type T below parent (that match accepts), or Nothing.</summary>
    Public Function FindControl(Of T As Control)(parent As Control, Optional match As Func(Of T, Boolean) = Nothing) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (match Is Nothing OrElse match(DirectCast(c, T))) Then Return DirectCast(c, T)
            Dim found = FindControl(c, match)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Module
