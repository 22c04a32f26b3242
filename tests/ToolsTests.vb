Imports System.IO
Imports System.IO.Compression
Imports System.Threading
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.Data.Sqlite

''' <summary>
''' Database tools, erase, backup and restore, cloud account, crash reports, updates and logging,
''' driven through the program's windows as a user would.
''' </summary>
Public Class ToolsTests
    ''' <summary>
    ''' Root comes from Setup, so the shared module setup and OpenData run once for this class,
    ''' before its first test builds an instance.
    ''' </summary>
    Private Shared ReadOnly Root As String = Setup()

    Private Shared Function Setup() As String
        ' Reading TestSetup.Root runs the module's initializer first. That initializer creates the
        ' data folder and saves the settings that OpenData relies on.
        Dim r = TestSetup.Root
        OpenData()
        Return r
    End Function

    ''' <summary>The forms' background workers report back through the WinForms message loop.</summary>
    Public Sub New()
        ' The assertion reads Root, so the class's shared setup has finished before any test body
        ' runs.
        Assert.NotNull(Root)
        ' xUnit builds a new instance for each test. Setting a WinForms context on the test thread
        ' makes the forms' awaits resume here, where Pump's DoEvents runs them.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

#Region "Helpers"
    ''' <summary>Answers the next modal dialogs in turn (message boxes, file dialogs) as they are shown.</summary>
    Private Shared Sub OnDialogs(ParamArray answers As Action(Of Form)())
        ' The answers are used in order, one for each distinct modal form found. With no answers,
        ' the first dialog found would make Dequeue throw on the empty queue.
        Dim queue As New Queue(Of Action(Of Form))(answers)
        ' last holds the form just answered, so a dialog that is still closing is not handed the
        ' next answer.
        Dim last As Form = Nothing
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' LastOrDefault takes the most recently opened visible modal form,
                               ' which is the top one.
                               Dim d = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f IsNot last)
                               If d Is Nothing Then Return
                               last = d
                               ' The timer stops before the final answer runs. Three answers
                               ' therefore handle exactly three dialogs.
                               If queue.Count = 1 Then t.Stop()
                               queue.Dequeue()(d)
                           End Sub
        ' Ticks fire only while a message loop runs. That includes the modal loop of a dialog that
        ' a PerformClick has opened and is blocked on.
        t.Start()
    End Sub

    Private Shared Sub Press(d As Form, ParamArray texts As String())
        ' Mnemonic ampersands are stripped, so "&OK" matches "OK". Several texts cover dialogs
        ' whose confirm button reads either "Save" or "Open". First throws if no button matches.
        d.Controls.OfType(Of Button)().First(Function(b) texts.Contains(b.Text.Replace("&", ""))).PerformClick()
    End Sub

    ''' <summary>Answers a Mono file dialog with a full path.</summary>
    Private Shared Sub ChooseFile(d As Form, file As String)
        ' The exact-type check skips ComboBox subclasses, and the DropDown style skips drop-down
        ' lists, leaving the dialog's editable path box.
        d.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        Press(d, "Save", "Open")
    End Sub

    Private Shared Function NewFolder() As String
        ' Each call makes a uniquely named folder under the data root, so tests never share output
        ' files.
        Dim f = Path.Combine(Root, "out-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(f)
        Return f
    End Function
#End Region

    <Fact>
    Public Sub DatabaseFormCompactsTheDatabase()
        ' Free pages in the file: long platforms added and deleted again.
        Dim added = Enumerable.Range(0, 50).Select(Function(i) New Platform("Compact" & i, New String("x"c, 4000))).ToList()
        ' Fifty platforms, each with a 4000-character string, are created and then deleted. This
        ' leaves freed pages in the SQLite file, which freelist_count counts.
        added.ForEach(AddressOf DataManager.Instance.CreatePlatform)
        added.ForEach(AddressOf DataManager.Instance.DeletePlatform)
        Dim freePages = Function() CLng(New SqliteCommand("PRAGMA freelist_count;", DatabaseWrapper.Instance(EnumCollectionType.Game).Connection).ExecuteScalar())
        Assert.True(freePages() > 0)
        ' Zero marks "not yet compacted", so the Pump condition can see the moment compaction
        ' stores a nonzero binary date.
        Options.Instance.LastDBCompactedDate = 0

        Using f As New DatabaseForm()
            f.Show()
            Find(Of Button)(f, "KBtnCompress").PerformClick()
            ' A second click while it runs, and a thumbnail rebuild beside it: each wait form goes.
            Find(Of Button)(f, "KBtnCompress").PerformClick()
            Find(Of Button)(f, "KBtnRebuildThumbnails").PerformClick()
            ' The wait also requires every WaitingForm to be gone. That covers the second compress
            ' click and the thumbnail rebuild.
            Pump(Function() Options.Instance.LastDBCompactedDate <> 0 AndAlso Not Application.OpenForms.OfType(Of WaitingForm)().Any())
            Assert.Equal(0L, freePages())
            ' Date.FromBinary turns the stored Long back into a DateTime. Only the day is
            ' compared.
            Assert.Equal(Date.Today, Date.FromBinary(Options.Instance.LastDBCompactedDate).Date)
            ' The label must show the date in its default ToString form.
            Assert.Contains(Date.FromBinary(Options.Instance.LastDBCompactedDate).ToString(), f.Controls.Find("KLabelLastCompactedDate", True).Single().Text)
        End Using
    End Sub

    <Fact>
    Public Sub BackupOfDatabaseAndImagesToALocalZip()
        DataManager.Instance.CreatePlatform(New Platform("BackedUp"))
        ' Real pictures: a restore in a later test rebuilds the thumbnails of every cover.
        Using cover As New Bitmap(1, 1)
            cover.Save(PublicFcts.GetCoversFolder() & "cover1.png", Imaging.ImageFormat.Png)
            ' The thumbnail sits beside the cover. The assertions below expect the backup to keep
            ' the .png and leave out the .thumb.
            cover.Save(PublicFcts.GetCoversFolder() & "cover1.thumb", Imaging.ImageFormat.Png)
        End Using
        Dim zip = Path.Combine(NewFolder(), "backup.zip")
        BackUp(zip, 1) ' database and images

        Using archive = ZipFile.OpenRead(zip)
            ' Separators are normalized to forward slashes, so the checks hold even if entries
            ' were written with backslashes.
            Dim names = archive.Entries.Select(Function(e) e.FullName.Replace("\", "/")).ToList()
            Assert.Contains("database.db", names)
            Assert.Contains("Images/Covers/cover1.png", names)
            Assert.DoesNotContain("Images/Covers/cover1.thumb", names)
            Dim db = Path.Combine(NewFolder(), "database.db")
            ' The extracted copy is opened with its own connection. This checks that the zipped
            ' file is a readable database that holds the new row.
            archive.GetEntry("database.db").ExtractToFile(db)
            Using conn As New SqliteConnection("Data Source=" & db)
                conn.Open()
                Assert.Equal(1L, CLng(New SqliteCommand("SELECT COUNT(*) FROM Platform WHERE Name = 'BackedUp';", conn).ExecuteScalar()))
            End Using
        End Using

        ' Again to the same file, database only, the overwrite confirmed: the file is replaced.
        BackUp(zip, 0, Sub(d) Press(d, "OK"))
        Using archive = ZipFile.OpenRead(zip)
            ' A single entry shows that the second backup replaced the zip rather than adding to
            ' it.
            Assert.Equal({"database.db"}, archive.Entries.Select(Function(e) e.FullName))
        End Using
    End Sub

    ''' <summary>Runs the backup wizard to a local zip (mode: 0 database only, 1 database and images).</summary>
    Private Shared Sub BackUp(zip As String, mode As Integer, ParamArray more As Action(Of Form)())
        Using f As New BackupForm()
            f.Show()
            Dim wizard = Find(Of JDHSoftware.Krypton.Toolkit.KryptonWizard.KryptonWizard)(f, "KWizard")
            ' The mode must be set before Next leaves the first page.
            Find(Of ComboBox)(f, "KComboBoxBackupMode").SelectedIndex = mode
            wizard.Next()
            ' The file-dialog answer is posted with BeginInvoke, so ChooseFile runs after the
            ' dialog has finished showing inside its modal loop. The answers in more handle later
            ' prompts, such as the overwrite confirmation.
            OnDialogs(New Action(Of Form)() {Sub(d) d.BeginInvoke(New Action(Sub() ChooseFile(d, zip)))}.Concat(more).ToArray())
            ' OnDialogs is armed before this click, because PerformClick blocks until the dialog
            ' closes.
            Find(Of Button)(f, "KBtnBrowse").PerformClick()
            wizard.Next() ' confirm
            wizard.Next() ' progress: the backup runs
            ' The backup counts as done when the wizard reaches its last page.
            Pump(Function() wizard.SelectedIndex = wizard.Pages.Count - 1)
        End Using
    End Sub

    <Fact>
    Public Sub CloudAccountRegisterLoginAndPlatforms()
        ' Off the forms' message loop, which no one pumps while the test waits.
        Task.Run(AddressOf CloudCalls).Wait()
    End Sub

    Private Shared Async Function CloudCalls() As Task
        Dim api As New CloudAPI()
        ' A fresh address each run keeps registration from clashing with accounts left by earlier
        ' runs.
        Dim email = Guid.NewGuid().ToString("N") & "@example.org"
        Dim registered = Await api.Register(email, "secret")
        Assert.Equal(EnumAPIResult.OK, registered.Result)
        ' Registering the same address twice must fail.
        Assert.Equal(EnumAPIResult.Error, (Await api.Register(email, "secret")).Result)
        Dim wrong = Await api.Login(email, "other")
        Assert.Equal(EnumAPIResult.Error, wrong.Result)
        Assert.Equal("Wrong email or password.", wrong.Message)
        Dim login = Await api.Login(email, "secret")
        Assert.Equal(registered.APIKey, login.APIKey)

        ' The platform calls below read this key from Options.
        Options.Instance.CloudAPIKey = login.APIKey
        Dim p As New Platform("Cloud PC", "http://pc.example") With {.RemoteGuid = Guid.NewGuid(), .USN = 1, .Keywords = New List(Of String) From {"pc"}, .Color = Color.Red}
        Assert.Equal(EnumAPIResult.OK, (Await api.AddPlatform(p)).Result)
        Assert.Equal(EnumAPIResult.OK, (Await api.UpdatePlatform(p)).Result)
        ' A second update from the same USN is a conflict: the cloud copy is now at USN 2.
        Assert.Equal(EnumAPIResult.Error, (Await api.UpdatePlatform(p)).Result)
        ' Single assumes the new account holds only this platform.
        Dim cloud = (Await api.GetAllPlatforms()).Platforms.Single()
        Assert.Equal(p.RemoteGuid, cloud.RemoteGuid)
        Assert.Equal(2, cloud.USN)
        Assert.Equal("Cloud PC", cloud.Name)
        ' Colors are compared by ARGB, because Color equality also compares names: Color.Red and a
        ' color built from the same ARGB are not equal.
        Assert.Equal(Color.Red.ToArgb(), cloud.Color.ToArgb())
    End Function

    <Fact>
    Public Sub CrashReportIsSent()
        Dim reports = Path.Combine(RepoRoot(), "stubs", "WebServices", "bin", "Debug", "crashreports")
        ' Existing files are counted so the wait can detect a new one; the count is 0 when the
        ' folder does not exist yet.
        Dim before = If(Directory.Exists(reports), Directory.GetFiles(reports).Length, 0)
        Dim tag = Guid.NewGuid().ToString("N")
        Dim ex As Exception
        Try
            ' Throwing and catching gives the exception a real stack trace for the report.
            Throw New InvalidOperationException("Crash " & tag)
        Catch e As Exception
            ex = e
        End Try

        Using f As New CrashForm(ex, False)
            f.Show()
            Find(Of Button)(f, "KBtnCopy").PerformClick()
            Assert.Contains("Crash " & tag, Clipboard.GetText())
            f.Controls.Find("KryptonTextBoxUser", True).Single().Text = "note " & tag
            ' OK answers the message box shown after the report is sent.
            OnDialogs(Sub(d) Press(d, "OK"))
            Find(Of Button)(f, "KDropBtnSendBug").PerformClick()
            Pump(Function() Directory.Exists(reports) AndAlso Directory.GetFiles(reports).Length > before)
            ' Matching the tag picks this run's report out of any others in the folder.
            Dim report = Directory.GetFiles(reports).Select(AddressOf File.ReadAllText).Single(Function(t) t.Contains(tag))
            Assert.Contains("msg: note " & tag, report)
            Find(Of Button)(f, "KBtnIgnore").PerformClick()
            Assert.Equal(DialogResult.Ignore, f.DialogResult)
        End Using
    End Sub

    Private Shared Function RepoRoot() As String
        Dim d = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' The loop walks up from the binaries' folder until it finds a "stubs" folder. If no
        ' ancestor has one, d becomes Nothing and the loop check throws.
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs"))
            d = d.Parent
        End While
        Return d.FullName
    End Function

    <Fact>
    Public Sub UpdateFoundAndInstallerDownloaded()
        Dim personal = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' The folder is made under Personal because the folder dialog below is navigated from its
        ' Personal node.
        Dim target = Path.Combine(personal, "cxt-update-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(target)
        Try
            Using f As New UpdateApplicationForm()
                f.Show()
                Dim dl = Find(Of Button)(f, "KBtnDl")
                ' The download button shows once the check has found an update.
                Pump(Function() dl.Visible)
                Assert.Contains("1.1.0.0", f.Controls.Find("StatusLblCheckUpdt", True).Single().Text)
                ' The folder dialog: the new folder under Personal.
                OnDialogs(Sub(d)
                             Dim tree = d.Controls.OfType(Of TreeView)().Single()
                             ' Nodes are identified by their Tag. Expanding the Personal node
                             ' lists its subfolders, and the target is then picked by its
                             ' full-path tag.
                             Dim home = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) CStr(n.Tag) = "Personal://")
                             home.Expand()
                             tree.SelectedNode = home.Nodes.Cast(Of TreeNode)().Single(Function(n) CStr(n.Tag) = target)
                             Press(d, "OK")
                         End Sub)
                dl.PerformClick()
                Pump(Function() f.Controls.Find("KLblDlComplete", True).Single().Visible)
            End Using
            Assert.Equal("Stand-in installer CollectionXTSetup.exe 1.1.0.0", File.ReadAllText(Path.Combine(target, "CollectionXTSetup.exe")).Trim())
        Finally
            ' The Finally block removes the folder under Personal even when an assertion fails.
            Directory.Delete(target, True)
        End Try
    End Sub

    <Fact>
    Public Sub LoggingWritesItsFileAtTheChosenLevel()
        Dim tag = Guid.NewGuid().ToString("N")
        Logging.Instance.Log("info " & tag, log4net.Core.Level.Info)
        ' TestSetup set the threshold to Info, so the Info line is written and the Debug line is
        ' dropped.
        Logging.Instance.Log("debug " & tag, log4net.Core.Level.Debug)
        Dim file = PublicFcts.GetLogsFolder() & "CollectionXT_log.xml"
        Dim text As String
        ' FileShare.ReadWrite lets this reader open the file while the logger still holds it open
        ' for writing.
        Using s As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), r As New StreamReader(s)
            text = r.ReadToEnd()
        End Using
        Assert.Contains("info " & tag, text)
        Assert.DoesNotContain("debug " & tag, text)
    End Sub

    <Fact>
    Public Sub LogInAndFullPlatformSync()
        Dim email = Guid.NewGuid().ToString("N") & "@example.org"
        ' Result blocks the test thread until registration on the pool thread has finished.
        Dim key = Task.Run(Function() New CloudAPI().Register(email, "secret")).Result.APIKey
        Using login As New CloudLogInForm()
            login.Show()
            login.Controls.Find("KTextBoxEmail", True).Single().Text = email
            login.Controls.Find("KTextBoxPassword", True).Single().Text = "secret"
            OnDialogs(Sub(d) Press(d, "OK"))
            Find(Of Button)(login, "KBtnLogin").PerformClick()
            ' Login is complete when the stored key matches the registered one and the login form
            ' has hidden itself.
            Pump(Function() Options.Instance.CloudAPIKey = key AndAlso Not login.Visible)
            Assert.Equal(email, Options.Instance.CloudAccount)
        End Using

        ' cloudOnly exists only in the cloud and localOnly only in the database, so the sync has
        ' to carry each one across.
        Dim cloudOnly As New Platform("From the cloud") With {.RemoteGuid = Guid.NewGuid(), .USN = 1}
        Task.Run(Function() New CloudAPI().AddPlatform(cloudOnly)).Wait()
        Dim localOnly As New Platform("To the cloud")
        DataManager.Instance.CreatePlatform(localOnly)

        Using f As New CloudSynchronizationForm()
            f.Show()
            Find(Of Button)(f, "KryptonButton1").PerformClick()
            ' The sync has finished when its progress bar is hidden.
            Pump(Function() Not f.Controls.Find("ProgressBar1", True).Single().Visible)
        End Using

        Dim cloud = Task.Run(Function() New CloudAPI().GetAllPlatforms()).Result.Platforms
        ' The upload must give the local platform a RemoteGuid that matches the cloud copy, at USN
        ' 1.
        Assert.Contains(cloud, Function(p) p.Name = "To the cloud" AndAlso p.USN = 1 AndAlso p.RemoteGuid = localOnly.RemoteGuid)
        ' Both platforms carry their cloud identity in the database too.
        DataManager.Instance.Initialize(EnumCollectionType.Game)
        Assert.Contains(DataManager.Instance.PPlatformList, Function(p) p.Name = "From the cloud" AndAlso p.RemoteGuid = cloudOnly.RemoteGuid)
        Assert.Contains(DataManager.Instance.PPlatformList, Function(p) p.Name = "To the cloud" AndAlso p.RemoteGuid = localOnly.RemoteGuid AndAlso p.USN = 1)
    End Sub

    ''' <summary>The main window as the program opens it (no welcome wizard, no update check).</summary>
    Private Shared Function OpenMainForm() As MainForm
        Options.Instance.ShowWelcomeScreen = False
        Options.Instance.AutoCheckUpdates = False
        ' The options are saved before the form is built, so whatever it reads at start has the
        ' welcome wizard and the update check off.
        Options.Instance.Save()
        Dim main As New MainForm(New String() {})
        main.Show()
        ' DoEvents lets the messages queued by Show run before the form is returned.
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>As at the next start (a new process holds no pooled handle): the database is opened and read again.</summary>
    Private Shared Sub Restart()
        ' Clearing the pools drops any SQLite handle still held, so the reopened connection reads
        ' the file as it now is on disk.
        Microsoft.Data.Sqlite.SqliteConnection.ClearAllPools()
        ' This recreates the folders, for example after EraseAllData has deleted the images
        ' folder.
        PublicFcts.InitializeDirectories()
        DatabaseWrapper.Instance(EnumCollectionType.Game).InitConnection()
        DatabaseWrapper.Instance(EnumCollectionType.Game).OpenConnection()
        DataManager.Instance.Initialize(EnumCollectionType.Game)
    End Sub

    <Fact>
    Public Sub RestoreFromALocalZip()
        DataManager.Instance.CreatePlatform(New Platform("Restored"))
        Dim zip = Path.Combine(NewFolder(), "backup.zip")
        ' Mode 0 backs up the database only.
        BackUp(zip, 0)
        ' A folder entry, as a backup of an empty folder holds: made in the data folder, not the current one.
        Using archive = ZipFile.Open(zip, ZipArchiveMode.Update)
            archive.CreateEntry("Layouts/")
        End Using
        ' The row is deleted after the backup, so finding it after Restart proves the restore
        ' brought it back.
        DataManager.Instance.DeletePlatform(DataManager.Instance.PPlatformList.Single(Function(p) p.Name = "Restored"))

        Dim current = Environment.CurrentDirectory, elsewhere = NewFolder()
        ' The current directory is moved to an empty folder. The final assertion checks that the
        ' "Layouts/" entry did not land here.
        Environment.CurrentDirectory = elsewhere
        Try
            Using main = OpenMainForm()
                ' The Restore button's menu holds item groups, and "Local" is one item among them.
                Dim local = RibbonButton(main, "Restore").KryptonContextMenu.Items.OfType(Of KryptonContextMenuItems)().
                    SelectMany(Function(i) i.Items.OfType(Of KryptonContextMenuItem)()).Single(Function(i) i.Text = "Local")
                ' Three dialogs come in order: the zip is chosen, "Yes" confirms the restore and
                ' "OK" acknowledges it.
                OnDialogs(Sub(d) ChooseFile(d, zip), Sub(d) Press(d, "Yes"), Sub(d) Press(d, "OK"))
                local.PerformClick()
                Assert.True(main.ToRestart)
            End Using
        Finally
            ' The current directory is put back even if the restore fails.
            Environment.CurrentDirectory = current
        End Try
        ' Restart reloads the restored database as a new start would.
        Restart()
        Assert.Contains(DataManager.Instance.PPlatformList, Function(p) p.Name = "Restored")
        Assert.Empty(Directory.GetDirectories(elsewhere))
    End Sub

    <Fact>
    Public Sub EraseAllData()
        DataManager.Instance.CreatePlatform(New Platform("Erased"))
        ' A file in the covers folder gives the images folder content to erase.
        File.WriteAllBytes(PublicFcts.GetCoversFolder() & "erased.png", {1, 2, 3})
        Using main = OpenMainForm()
            ' The call only selects the tab that holds "Erase all"; its return value is not used.
            RibbonButton(main, "Erase all")
            ' The button is then found among the real Buttons by its text prefix.
            Dim eraseAll = AllControls(main).OfType(Of Button)().First(Function(b) b.Text.StartsWith("Erase all"))
            ' "Yes" confirms the erase and "OK" acknowledges it.
            OnDialogs(Sub(d) Press(d, "Yes"), Sub(d) Press(d, "OK"))
            eraseAll.PerformClick()
            Assert.False(File.Exists(PublicFcts.GetDatabaseFilePath()))
            Assert.False(Directory.Exists(PublicFcts.GetImagesFolder()))
        End Using
        ' DoEvents runs the messages queued while the main form was disposed, before Restart.
        Application.DoEvents()
        Restart()
        Assert.DoesNotContain(DataManager.Instance.PPlatformList, Function(p) p.Name = "Erased")
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Pre-order traversal: each child control comes before its own descendants.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) {k}.Concat(AllControls(k)))
    End Function
End Class
