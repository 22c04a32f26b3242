Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid
Imports Microsoft.Data.Sqlite

''' <summary>
''' Start and command line, the Books collection, Settings and About,
''' through the main window and the forms as the program opens them.
''' </summary>
Public Class StartTests
    ''' <summary>
    ''' As in the other test classes, the initialiser forces the common setup before any test here.
    ''' </summary>
    Private Shared ReadOnly Root As String = Setup()

    Private Shared Function Setup() As String
        Return TestSetup.Root
    End Function

    ''' <summary>Runs the main window with args until act has run once it is shown; modal dialogs of the start but About are dismissed.</summary>
    Private Shared Sub RunMainForm(args As String(), act As Action(Of MainForm))
        ' QuietStart is used only after a first start has written the settings file.
        If File.Exists(PublicFcts.GetSettingsFile()) Then QuietStart()
        ' Any start dialog except About is cancelled, because the About test answers that one
        ' itself.
        TestSetup.RunMainForm(act, Sub(t) If TypeOf t IsNot AboutForm Then t.DialogResult = DialogResult.Cancel, args)
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns the first column of the first row; SQLite integers come back as Long,
    ''' hence the 26L and 1L compared below.
    ''' </summary>
    Private Shared Function Scalar(db As SqliteConnection, sql As String) As Object
        Using cmd As New SqliteCommand(sql, db)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub AnOlderDatabaseIsUpgradedOnStart()
        PublicFcts.InitializeDirectories()
        Dim dbFile = PublicFcts.GetDatabaseFilePath()
        Dim kept = dbFile & ".kept"
        ' The connection is closed and pools cleared so that nothing holds the file when it is
        ' moved aside to be restored later.
        DatabaseWrapper.Instance(EnumCollectionType.Game).CloseConnection()
        SqliteConnection.ClearAllPools()
        If File.Exists(dbFile) Then File.Move(dbFile, kept)
        Try
            ' A version-18 file: the schema of today without what steps 19 to 26 add.
            Using db As New SqliteConnection("Data Source=" & dbFile)
                ' CreateDatabase builds today's schema, and the script then removes what later
                ' steps add and sets user_version to 18.
                Data.Database.CreateDatabase(db)
                db.Open()
                ' The game has a PurchaseDate but no IsPurchased column; the upgrade is expected
                ' to set IsPurchased to 1 for it. last_insert_rowid() ties the game to the
                ' platform just inserted.
                Scalar(db, "INSERT INTO Platform(Name) VALUES('Old PC');" &
                           "INSERT INTO Game(Name, IdPlatform, PurchaseDate) VALUES('Bought long ago', last_insert_rowid(), '2015-03-01 00:00:00');" &
                           "DROP TABLE Book; DROP TABLE PriceHistory;" &
                           "ALTER TABLE Game DROP COLUMN StartDate; ALTER TABLE Game DROP COLUMN EndDate; ALTER TABLE Game DROP COLUMN Hidden;" &
                           "ALTER TABLE Game DROP COLUMN IdBackDropPicture; ALTER TABLE Game DROP COLUMN IdCoverPicturePfDependent;" &
                           "ALTER TABLE Game DROP COLUMN IdIGDB; ALTER TABLE Game DROP COLUMN UrlIGDB; ALTER TABLE Game DROP COLUMN IdXbox;" &
                           "ALTER TABLE Game DROP COLUMN IsPurchased; PRAGMA user_version=18;")
            End Using
            ' Pools are cleared again so that the main window opens the file anew.
            SqliteConnection.ClearAllPools()

            RunMainForm({"CollectionXT.exe"}, Sub(f)
                                                  Dim grid = FindControl(Of KryptonOutlookGrid)(f)
                                                  Assert.Contains(grid.Rows.Cast(Of OutlookGridRow)(), Function(r) Not r.IsGroupRow AndAlso DataManager.Instance.GetGame(r.Tag)?.Name = "Bought long ago")
                                              End Sub)

            Dim db2 = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            Assert.Equal(26L, Scalar(db2, "PRAGMA user_version;"))
            Assert.Equal(1L, Scalar(db2, "SELECT IsPurchased FROM Game WHERE Name='Bought long ago'"))
            Assert.Equal(0L, Scalar(db2, "SELECT COUNT(*) FROM Book"))
        Finally
            ' The kept file is put back and the connection reopened and reinitialised, so later
            ' tests see the original data.
            DatabaseWrapper.Instance(EnumCollectionType.Game).CloseConnection()
            SqliteConnection.ClearAllPools()
            If File.Exists(kept) Then
                File.Delete(dbFile)
                File.Move(kept, dbFile)
            End If
            DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
            DataManager.Instance.Initialize(EnumCollectionType.Game)
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyDatabaseFileIsCreatedOnceAndStaysOpen()
        Dim file = Path.Combine(Path.GetTempPath(), "cxt-empty-" & Guid.NewGuid().ToString("N") & ".db")
        ' A zero-length file must be given the full schema, at version 26, and the connection must
        ' stay open afterwards.
        IO.File.WriteAllBytes(file, New Byte() {})
        Using db As New SqliteConnection("Data Source=" & file)
            db.Open()
            Data.Database.CheckAndUpgradeDatabase(db)
            Assert.Equal(System.Data.ConnectionState.Open, db.State)
            Assert.Equal(26L, Scalar(db, "PRAGMA user_version;"))
            Assert.Equal(0L, Scalar(db, "SELECT COUNT(*) FROM Book"))
        End Using
    End Sub

    <Fact>
    Public Sub NocoverArgumentForcesThePlaceholderCover()
        Try
            ' The nocover argument sets ForceNoCover; it is reset in Finally because DataManager
            ' is shared with later tests.
            RunMainForm({"CollectionXT.exe", "nocover"}, Sub(f)
                                                             Assert.True(DataManager.Instance.ForceNoCover)
                                                             Dim g As New Game With {.Name = "Covered", .IdCoverPicture = Guid.NewGuid()}
                                                             ' With the flag set, the cover id returned is not
                                                             ' the game's own.
                                                             Assert.NotEqual(g.IdCoverPicture.ToString(), DataManager.Instance.GetIdCoverPicture(g))
                                                         End Sub)
        Finally
            DataManager.Instance.ForceNoCover = False
        End Try
    End Sub

    <Fact>
    Public Sub TheBooksCollectionListsTheBooks()
        ' A first start creates the settings and the database if none exist yet.
        If Not File.Exists(PublicFcts.GetSettingsFile()) Then RunMainForm({"CollectionXT.exe"}, Sub(f) Return)
        Dim title = "Zbook " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim book As New Data.Book With {.Name = title, .Summary = "A book"}
        ' The book is added straight to the database, before the main window loads its
        ' collections.
        BookDataManager.AddItem(DatabaseWrapper.Instance(EnumCollectionType.Game).Connection, book)
        RunMainForm({"CollectionXT.exe"}, Sub(f)
                                              Dim ribbon = FindControl(Of KryptonRibbon)(f)
                                              ribbon.ButtonSpecs.Cast(Of ButtonSpecAny)().Single(Function(b) b.Text = "Books").PerformClick()
                                              Dim grid = FindControl(Of KryptonOutlookGrid)(f)
                                              ' The book's row is found by its Tag matching the
                                              ' book Id.
                                              Dim row = grid.Rows.Cast(Of OutlookGridRow)().Single(Function(r) Not r.IsGroupRow AndAlso CInt(r.Tag) = book.Id)
                                              Assert.Contains(row.Cells.Cast(Of DataGridViewCell)(), Function(c) title.Equals(c.Value))
                                              Dim tree = FindControl(Of TreeView)(f)
                                              ' The second-level tree nodes must include one
                                              ' tagged tit_Z once the book is there.
                                              Assert.Contains(tree.Nodes.Cast(Of TreeNode)().SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()), Function(n) "tit_Z".Equals(n.Tag))
                                              ribbon.ButtonSpecs.Cast(Of ButtonSpecAny)().Single(Function(b) b.Text = "Games").PerformClick()
                                              Assert.DoesNotContain(grid.Rows.Cast(Of OutlookGridRow)(), Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) title.Equals(c.Value)))
                                          End Sub)
    End Sub

    <Fact>
    Public Sub AGiantBombLinkCodeBecomesTheSavedKey()
        Options.Instance.GiantBombApi = ""
        Try
            Using f As New SettingsForm("KryptonPageParsers")
                f.Show()
                Dim code = Find(Of KryptonTextBox)(f, "KTextBoxGiantBombCode")
                code.Text = "TESTLINK"
                ' The first button of the code box sends the link code; the test pumps until the
                ' key returned lands in the options.
                code.ButtonSpecs(0).PerformClick()
                Pump(Function() Options.Instance.GiantBombApi <> "")
                Assert.Equal("giantbomb-test-key-1", Options.Instance.GiantBombApi)
                Find(Of Button)(f, "KBtnSave").PerformClick()
            End Using
            ' Save must also write the key into the settings file.
            Assert.Contains("""GiantBombApi"": ""giantbomb-test-key-1""", File.ReadAllText(PublicFcts.GetSettingsFile()))
        Finally
            ' The key is cleared and saved again so that the settings file does not keep it for
            ' later tests.
            Options.Instance.GiantBombApi = ""
            Options.Instance.Save()
        End Try
    End Sub

    <Fact>
    Public Sub APrivateBuildCodeIsRefused()
        ' The update channel is kept and restored in Finally, since ticking beta builds may change
        ' it.
        Dim channel = Options.Instance.CheckUpdates
        Options.Instance.BetaHash = ""
        Try
            Using f As New SettingsForm("KryptonPageUpdates")
                f.Show()
                Find(Of CheckBox)(f, "KCheckBoxBetaBuilds").Checked = True
                Find(Of KryptonTextBox)(f, "KTextBoxPrivateBuildsCode").Text = "0123456789abcdef0123456789abcdef"
                ' The handling of the code is awaited through RELOADTREEVIEW appearing in
                ' SettingsActions; after that, the refused code leaves ResBetaHash at "0" and
                ' BetaHash empty.
                Pump(Function() f.SettingsActions.Contains(ActionsAfterFormClosed.RELOADTREEVIEW))
                Assert.Equal("0", f.ResBetaHash)
                Assert.Equal("", Options.Instance.BetaHash)
            End Using
        Finally
            Options.Instance.CheckUpdates = channel
            Options.Instance.Save()
        End Try
    End Sub

    <Fact>
    Public Sub ASplashClosedRightAfterItIsShownGoes()
        ' The splash is closed right after it is asked for; three seconds of pumping let any late
        ' showing happen, and afterwards no splash form may be open.
        SplashScreenManager.ShowForm(TypeOfSplash.SplashForm, "")
        SplashScreenManager.CloseSplashScreen()
        Dim later = Date.Now.AddSeconds(3)
        Pump(Function() Date.Now > later)
        Assert.Empty(Application.OpenForms.OfType(Of SplashScreenForm)())
    End Sub

    <Fact>
    Public Sub TheAboutButtonShowsTheVersion()
        Dim seen As String = Nothing
        RunMainForm({"CollectionXT.exe"}, Sub(f)
                                              Dim ribbon = FindControl(Of KryptonRibbon)(f)
                                              ribbon.SelectedTab = ribbon.RibbonTabs.Cast(Of KryptonRibbonTab)().Single(Function(t) t.Text = "Help")
                                              ' The About dialog is modal, so PerformClick does
                                              ' not return until it closes; the timer reads its
                                              ' text and closes it from inside that modal loop.
                                              Using t As New Timer With {.Interval = 50}
                                                  AddHandler t.Tick, Sub()
                                                                         Dim about = Application.OpenForms.OfType(Of AboutForm)().FirstOrDefault()
                                                                         If about Is Nothing Then Return
                                                                         seen = String.Join(" ", about.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                                                                         about.DialogResult = DialogResult.OK
                                                                     End Sub
                                                  t.Start()
                                                  FindControl(Of Button)(ribbon, Function(b) b.Text.Trim() = "About").PerformClick()
                                              End Using
                                          End Sub)
        ' The full version string must appear in the Text of one of the About form's controls.
        Assert.Contains(PublicFcts.GetFullVerboseTypedVersion(), seen)
    End Sub

End Class
