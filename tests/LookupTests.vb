Imports System.IO
Imports System.Windows.Forms
Imports CollectionXT.Parsers.Common
Imports CollectionXT.Parsers.Providers

''' <summary>
''' The web look-up from the editor and the Steam and Xbox imports, against the
''' stand-in web service that test.sh starts (test keys of stubs/WebServices/data/keys.json).
''' </summary>
Public Class LookupTests

    ''' <summary>
    ''' Reading TestSetup.Root as a shared member runs that class's shared initialisation, so the
    ''' common setup has happened before OpenData is called, once, before the first test of this
    ''' class.
    ''' </summary>
    Shared Sub New()
        Assert.NotNull(TestSetup.Root)
        OpenData()
    End Sub

    ''' <summary>Runs action while a timer hands each modal window it opens, in turn, to the next answer.</summary>
    Private Shared Sub Answering(action As Action, ParamArray answers As Action(Of Form)())
        ' The answers are used in the order given, which must be the order in which the modal
        ' windows open.
        Dim pending As New Queue(Of Action(Of Form))(answers)
        ' Forms already answered are remembered so that a window still open on a later tick, or
        ' one under a newer dialog, is not given a second answer.
        Dim seen As New List(Of Form)
        ' A Windows Forms timer ticks on the UI thread only while messages are pumped, such as
        ' inside a dialog's own modal loop or inside Pump. Disposing it at the end of the Using
        ' block stops the ticks once action returns.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   ' LastOrDefault takes the newest unanswered modal form, which
                                   ' is the top one when a dialog opens another dialog.
                                   Dim box = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Modal AndAlso Not seen.Contains(o))
                                   ' Once every answer is used, any later window is left to the
                                   ' code under test.
                                   If box Is Nothing OrElse pending.Count = 0 Then Return
                                   seen.Add(box)
                                   ' The answer runs inside the tick while the dialog's modal loop
                                   ' is running, so setting DialogResult or calling Close there
                                   ' ends that loop and lets action go on.
                                   pending.Dequeue()(box)
                               End Sub
            t.Start()
            action()
        End Using
        ' A dialog that never opened leaves its answer in the queue and fails the test here.
        Assert.Empty(pending)
    End Sub

    <Fact>
    Public Sub TheChosenHitFillsTheUnlockedFieldsAndItsCoverIsSaved()
        ' The preferred provider chooses the service the search button queries, which is why the
        ' saved game is checked for an IdTheGamesDB.
        Options.Instance.PreferredProvider = GameProviders.TheGamesDB
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.ADD, GameEditorMode.Simple)
            f.Show()
            Dim name = "Witcher"
            Find(Of TextBox)(f, "KTextBoxTitleSimple").Text = name
            ' The name lock is inverted so that the search leaves the typed title alone; the
            ' asserts after the search expect the title unchanged while the description and
            ' developer are filled.
            Find(Of UCLock)(f, "LockName").InverseLock()
            Dim desc = Find(Of TextBox)(f, "KTextBoxDesc")
            Answering(Sub()
                          Find(Of Button)(f, "KBtnSearchSimple").PerformClick()
                          ' The test waits for both a filled description and Save enabled again,
                          ' meaning the hit has been written into the form.
                          Pump(Function() desc.Text <> "" AndAlso Find(Of Button)(f, "KBtnSave").Enabled)
                      End Sub,
                      Sub(results)
                          Dim list = Find(Of ListBox)(results, "KryptonListBox1")
                          Assert.Equal(4, list.Items.Count)
                          ' The hit is picked by its ShortText rather than its position, so the
                          ' order of the results does not matter.
                          list.SelectedIndex = list.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.ShortText = "The Witcher 2: Assassins of Kings (PC)")
                          Find(Of Button)(results, "KBtnOK").PerformClick()
                      End Sub)
            Assert.Equal(name, Find(Of TextBox)(f, "KTextBoxTitleSimple").Text)
            Assert.StartsWith("A role-playing game of political intrigue", desc.Text)
            Assert.Equal("CD Projekt Red", Find(Of ComboBox)(f, "KComboboxDevelopers").Text)
            ' Single below fails if the name is missing or appears more than once, so the saved
            ' game must be the only one with this title.
            Find(Of Button)(f, "KBtnSave").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            Dim g = DataManager.Instance.PGameList.Single(Function(x) x.Name = name)
            Assert.Equal("31", g.IdTheGamesDB)
            Assert.Equal(New Date(2011, 5, 17), g.ReleaseDate)
            ' Cover and backdrop files are named by their Guid ids plus ".png" in their folders,
            ' so both files existing shows the hit's images were stored with the game.
            Assert.True(File.Exists(PublicFcts.GetCoversFolder() & g.IdCoverPicture.ToString() & ".png"))
            Assert.True(File.Exists(PublicFcts.GetBackDropsFolder() & g.IdBackDropPicture.ToString() & ".png"))
        End Using
    End Sub

    <Fact>
    Public Sub AMissingGiantBombKeyOpensTheSettingsOnTheParsersPage()
        Options.Instance.PreferredProvider = GameProviders.GiantBomb
        ' An empty key with GiantBomb preferred makes the look-up ask about the key before any
        ' query.
        Options.Instance.GiantBombApi = ""
        ' Both strings are filled by the answers and checked after the editor is disposed.
        Dim question As String = Nothing, page As String = Nothing
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.ADD, GameEditorMode.Detailed)
            f.Show()
            Find(Of TextBox)(f, "KTextBoxName").Text = "Portal"
            Answering(Sub()
                          Find(Of Button)(f, "KDropBtnWebUpdate").PerformClick()
                          Pump(Function() page IsNot Nothing AndAlso Find(Of Button)(f, "KDropBtnWebUpdate").Enabled)
                      End Sub,
                      Sub(box)
                          ' The question is gathered from the Text of all top-level controls, so
                          ' the assert does not depend on which control holds the message.
                          question = String.Join(" ", box.Controls.Cast(Of Control).Select(Function(c) c.Text))
                          ' Answering Yes is what opens the settings form, the second modal window
                          ' answered.
                          box.DialogResult = DialogResult.Yes
                      End Sub,
                      Sub(settings)
                          page = Find(Of ComponentFactory.Krypton.Navigator.KryptonNavigator)(settings, "KryptonNavigator1").SelectedPage.Name
                          settings.Close()
                      End Sub)
            ' The name is unchanged because no look-up ran.
            Assert.Equal("Portal", Find(Of TextBox)(f, "KTextBoxName").Text)
        End Using
        ' The expected text is the language string with the service name put in as its {0}.
        Assert.Contains(String.Format(LangManager.Instance.GetString("MissingApiKeyQuestion"), "GiantBomb"), question)
        Assert.Equal("KryptonPageParsers", page)
    End Sub

    ''' <summary>Shows the import form, waits for the fetched rows, presses Start (then whileRunning) and waits for the run to end.</summary>
    Private Shared Function Import(params As ImportParameters, rows As Integer, Optional whileRunning As Action(Of DataGridView) = Nothing) As List(Of CollectionXTImportGame)
        Using f As New ImportForm(params)
            f.Show()
            Dim grid = Find(Of DataGridView)(f, "KryptonDataGridView1")
            Dim start = Find(Of Button)(f, "KBtnProcess")
            ' The import is ready once the fetched rows are all in the grid and Start is enabled.
            Pump(Function() grid.Rows.Count = rows AndAlso start.Enabled)
            ' The games are read from the rows' Tags before Start, so the returned list is what
            ' was fetched, whatever the run does to the grid.
            Dim games = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.Tag, CollectionXTImportGame)).ToList()
            start.PerformClick()
            whileRunning?.Invoke(grid)
            ' The end of the run is taken as the button's caption coming back to the language's
            ' Start text.
            Pump(Function() start.Text = LangManager.Instance.GetString("Start"))
            f.Close()
            Return games
        End Using
    End Function

    <Fact>
    Public Sub SteamImportAddsNewGamesUpdatesKnownOnesWithPlayTimeAndTag()
        ' This game exists before the import, so its Steam row must come out as an edit, not an
        ' add.
        DataManager.Instance.CreateGame(New Game With {.Name = "Stardew Valley", .Description = ""})
        Dim p = Options.Instance.SteamImportParameters
        p.SteamProfileId = "testgamer"
        p.UpdateSteamTag = True
        p.Provider = GameProviders.TheGamesDB
        ' Update and Remove clicked while the import runs: no second run, no row taken out.
        Dim rows = Import(p, 4, Sub(grid)
                                    ' OnCellContentClick is protected, so it is called through
                                    ' reflection; the click then goes through the grid's own event
                                    ' with a real column index and row.
                                    Dim click = Sub(column As String, row As Integer) GetType(DataGridView).
                                        GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                        Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
                                    grid.Rows(0).Selected = True
                                    click("ColumnUpdate", 0)
                                    click("ColumnRemove", 3)
                                End Sub)
        Assert.Equal(CInt(EditAddType.ADD), rows.Single(Function(r) r.Name = "Portal 2").importType)
        Assert.Equal(CInt(EditAddType.EDIT), rows.Single(Function(r) r.Name = "Stardew Valley").importType)

        Dim portal = DataManager.Instance.PGameList.Single(Function(g) g.Name = "Portal 2")
        ' Play time from Steam is stored as a TimeSpan; 12.5 hours is the value the profile's data
        ' gives.
        Assert.Equal(TimeSpan.FromHours(12.5), portal.TimePlayed)
        Assert.Equal("11", portal.IdTheGamesDB)
        Assert.Equal("620", portal.IdSteam)
        Assert.Contains(portal.Tags, Function(t) t.Name = "Steam")
        Dim stardew = DataManager.Instance.PGameList.Single(Function(g) g.Name = "Stardew Valley")
        Assert.Equal(TimeSpan.FromHours(40), stardew.TimePlayed)
        Assert.Equal("413150", stardew.IdSteam)

        ' A private profile: the error is logged and the form is ready for another try.
        p.SteamProfileId = "hiddengamer"
        ' A new form is made so that it reads the changed profile id.
        Using f As New ImportForm(p)
            f.Show()
            Pump(Function() Find(Of Button)(f, "KBtnProcess").Enabled)
            Assert.Contains("This profile is private.", FindControl(Of RichTextBox)(f).Text)
        End Using
    End Sub

    <Fact>
    Public Sub XboxImportAddsGamesWithProviderDataAndMinutesPlayed()
        Options.Instance.XboxApi = "xbox-test-key-1"
        Options.Instance.XboxApiXuid = "2533274800000001"
        Options.Instance.GiantBombApi = "giantbomb-test-key-1"
        Dim p = Options.Instance.XboxImportParameters
        p.Provider = GameProviders.GiantBomb
        Import(p, 3)

        Dim halo = DataManager.Instance.PGameList.Single(Function(g) g.Name = "Halo 5: Guardians")
        ' 1530 minutes is 25.5 hours; the Xbox stat arrives in minutes.
        Assert.Equal(TimeSpan.FromMinutes(1530), halo.TimePlayed)
        Assert.Equal("219630713", halo.IdXbox)
        Assert.Equal("3030-4", halo.IdGiantBomb)
        Assert.Equal("343 Industries", DataManager.Instance.GetDeveloperName(halo.IdDeveloper))
        ' No MinutesPlayed stat for this title: logged, and the game is still saved.
        Assert.Contains(DataManager.Instance.PGameList, Function(g) g.IdXbox = "1828326430")
    End Sub

End Class
