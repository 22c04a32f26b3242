Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite

''' <summary>
''' Adding, editing and deleting games, platforms and settings, driven through the forms' own controls, on a database in a
''' temporary data root.
''' </summary>
Public Class EditingTests

    Shared Sub New()
        Assert.NotNull(TestSetup.Root)
        OpenData()
    End Sub

    Private Shared Function Scalar(sql As String, value As Object) As Long
        Using db As New SqliteConnection("Data Source=" & PublicFcts.GetDatabaseFilePath())
            db.Open()
            Using cmd As New SqliteCommand(sql, db)
                cmd.Parameters.AddWithValue("@v", value)
                Return CLng(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>Runs action while a timer answers the first modal window it opens; returns that window's texts.</summary>
    Private Shared Function Answering(action As Action, answer As Action(Of Form)) As String
        ' Stays Nothing until a modal window is seen. It also serves as the flag that lets the
        ' answer be given only once, even though the timer keeps ticking.
        Dim seen As String = Nothing
        ' A Windows Forms timer ticks on the UI thread. Its ticks are therefore handled by the
        ' modal window's own message loop while action is still blocked inside that window.
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal)
                                   If box Is Nothing OrElse seen IsNot Nothing Then Return
                                   ' Only the texts of the window's direct child controls are
                                   ' joined, with spaces between them. Tests then look for a
                                   ' message with Assert.Contains.
                                   seen = String.Join(" ", box.Controls.Cast(Of Control).Select(Function(c) c.Text))
                                   ' Setting DialogResult on a form shown modally closes it, which
                                   ' lets action return.
                                   answer(box)
                               End Sub
            ' The timer has to be running before action starts, because action does not return
            ' until the window it opens has been answered.
            t.Start()
            action()
        End Using
        ' Stays Nothing when action opened no modal window.
        Return seen
    End Function

    ''' <summary>Fills name and platform in a new game's editor and presses Save.</summary>
    Private Shared Function SaveNewGame(name As String, platform As String) As DialogResult
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.ADD, GameEditorMode.Detailed)
            ' Show rather than ShowDialog, so the test keeps control and can fill the controls
            ' itself.
            f.Show()
            Find(Of TextBox)(f, "KTextBoxName").Text = name
            ' The platform is typed as the combo's text rather than picked from it. An unknown
            ' name leads to a new platform, as the first test checks.
            Find(Of ComboBox)(f, "KComboboxPlatforms").Text = platform
            Find(Of Button)(f, "KBtnSave").PerformClick()
            ' Read before the form is disposed. A refused save leaves it other than OK.
            Return f.DialogResult
        End Using
    End Function

    Private Shared Function Unique(prefix As String) As String
        ' The first 8 hex digits of a new GUID keep names apart between tests that share one
        ' database, for example "Game 1a2b3c4d".
        Return prefix & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    <Fact>
    Public Sub AddingAGameCreatesItAndItsNewPlatform()
        Dim name = Unique("Game"), pfName = Unique("Platform")
        Assert.Equal(DialogResult.OK, SaveNewGame(name, pfName))
        ' Single fails if the platform was not created, or was created more than once.
        Dim pf = DataManager.Instance.PPlatformList.Single(Function(p) p.Name = pfName)
        Assert.Equal(pf.Id, DataManager.Instance.PGameList.Single(Function(g) g.Name = name).IdPlatform)
        ' The platform id is concatenated into the SQL. Only the name goes through @v.
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM Game WHERE Name=@v AND IdPlatform=" & pf.Id, name))
    End Sub

    <Fact>
    Public Sub EmptyNameAndDeclinedDuplicateSaveNothing()
        ' Taken before both saves, so the final count shows that only the second name's first save
        ' added a game.
        Dim count = DataManager.Instance.PGameList.Count
        ' A game with no title is refused with a message box, which is answered OK.
        Dim text = Answering(Sub() SaveNewGame("", "x"), Sub(b) b.DialogResult = DialogResult.OK)
        Assert.Contains(LangManager.Instance.GetString("ErrorMissingGameTitle"), text)
        Dim name = Unique("Twice")
        SaveNewGame(name, "")
        ' The second save of the same name asks about the duplicate. Answering No declines, so the
        ' editor does not return OK.
        Answering(Sub() Assert.NotEqual(DialogResult.OK, SaveNewGame(name, "")), Sub(b) b.DialogResult = DialogResult.No)
        Assert.Equal(count + 1, DataManager.Instance.PGameList.Count)
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM Game WHERE Name=@v", name))
    End Sub

    <Fact>
    Public Sub EditingAGameSavesTheChangedName()
        Dim name = Unique("Before")
        SaveNewGame(name, "")
        Dim g = DataManager.Instance.PGameList.Single(Function(x) x.Name = name)
        Dim renamed = Unique("After")
        ' EDIT mode is given the existing game object, and the editor starts from its values, as
        ' the next assertion checks.
        Using f As New GameEditorForm(EnumCollectionType.Game, EditAddType.EDIT, GameEditorMode.Detailed, g)
            f.Show()
            Assert.Equal(name, Find(Of TextBox)(f, "KTextBoxName").Text)
            Find(Of TextBox)(f, "KTextBoxName").Text = renamed
            Find(Of Button)(f, "KBtnSave").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' The game in PGameList is changed in place, so the reference taken before editing shows
        ' the new name.
        Assert.Equal(renamed, g.Name)
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM Game WHERE IdGame=" & g.Id & " AND Name=@v", renamed))
    End Sub

    <Fact>
    Public Sub DeletingAGameRemovesItFromListAndDatabase()
        Dim name = Unique("Deleted")
        SaveNewGame(name, "")
        Dim g = DataManager.Instance.PGameList.Single(Function(x) x.Name = name)
        ' Deletes the game from both the in-memory list and the Game table, as the next two
        ' assertions check.
        DataManager.Instance.DeleteGame(g)
        Assert.DoesNotContain(g, DataManager.Instance.PGameList)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM Game WHERE Name=@v", name))

        ' A deleted DLC no longer counts in its base game's total price and price per hour.
        Dim baseGame As New Game With {.Name = Unique("Base"), .Description = "", .PurchasePrice = 20, .IsPurchased = True}
        ' CreateGame gives baseGame its Id, which the DLC's IdDLC needs on the next line.
        DataManager.Instance.CreateGame(baseGame)
        Dim dlc As New Game With {.Name = Unique("Dlc"), .Description = "", .PurchasePrice = 5, .IdDLC = baseGame.Id}
        DataManager.Instance.CreateGame(dlc)
        ' The base game's price with its DLC: 20 + 5 = 25.
        Assert.Equal(25D, baseGame.PurchasePriceParent)
        DataManager.Instance.DeleteGame(dlc)
        Assert.Equal(20D, baseGame.PurchasePriceParent)
        ' Once the DLC is gone, the price per hour is back to the base game's own 20.
        Assert.Equal(20D, baseGame.PricePerHour)
    End Sub

    ''' <summary>
    ''' The list editor's header holds its button specs in the designer's order: list games, merge,
    ''' delete, edit, add.
    ''' </summary>
    <Fact>
    Public Sub PlatformInUseIsNotDeletedAndTwoPlatformsMerge()
        Dim keep = Unique("Keep"), gone = Unique("Gone"), game2 = Unique("Moved")
        ' Keep gets one game and Gone gets game2, so each platform is in use.
        SaveNewGame(Unique("Kept game"), keep)
        SaveNewGame(game2, gone)
        Dim keepPf = DataManager.Instance.PPlatformList.Single(Function(p) p.Name = keep)
        Dim gonePf = DataManager.Instance.PPlatformList.Single(Function(p) p.Name = gone)
        Using f As New ListEditorForm(EnumDataList.Platforms)
            f.Show()
            Dim grid = Find(Of DataGridView)(f, "KryptonDataGridView1")
            Dim buttons = Find(Of Control)(f, "KryptonHeader1").Controls.OfType(Of Button)().ToList()
            ' Grid rows carry the platform id in their Tag. Exactly the rows whose ids are listed
            ' end up selected.
            Dim selectRows = Sub(ids As Integer())
                                 grid.ClearSelection()
                                 For Each r As DataGridViewRow In grid.Rows
                                     r.Selected = ids.Contains(CInt(r.Tag))
                                 Next
                             End Sub

            selectRows({keepPf.Id})
            ' Delete, the third header button, is refused for a platform that still has games. The
            ' refusal is answered OK.
            Dim refusal = Answering(Sub() buttons(2).PerformClick(), Sub(b) b.DialogResult = DialogResult.OK)
            ' The message is formatted with the count of games still on the selected platform,
            ' here 1.
            Assert.Contains(String.Format(LangManager.Instance.GetString("StillGamesForPlatforms"), 1), refusal)
            Assert.Contains(keepPf, DataManager.Instance.PPlatformList)

            selectRows({keepPf.Id, gonePf.Id})
            ' Merge opens a modal window. Its combo is set to the row whose Tag is Keep's id, and
            ' its Save merges the selected platforms into Keep.
            Answering(Sub() buttons(1).PerformClick(),
                      Sub(m)
                          Dim combo = Find(Of ComboBox)(m, "KryptonComboBox1")
                          ' FindIndex gives -1 when no item carries the id, which leaves the combo
                          ' with no selection.
                          combo.SelectedIndex = combo.Items.Cast(Of Object).ToList().FindIndex(Function(i) CInt(i.Tag) = keepPf.Id)
                          Find(Of Button)(m, "KBtnSave").PerformClick()
                      End Sub)
        End Using
        ' After the merge, Gone is removed from the list and from the Platform table, and game2 is
        ' moved to Keep, both in memory and on disk.
        Assert.DoesNotContain(gonePf, DataManager.Instance.PPlatformList)
        Assert.Equal(keepPf.Id, DataManager.Instance.PGameList.Single(Function(g) g.Name = game2).IdPlatform)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM Platform WHERE Name=@v", gone))
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM Game WHERE Name=@v AND IdPlatform=" & keepPf.Id, game2))

        ' A new platform of a taken name is refused, and its editor stays open for another name.
        Using ed As New GenericItemEditorForm(EnumDataList.Platforms, EditAddType.ADD)
            ed.Show()
            Find(Of TextBox)(ed, "KTextBoxName").Text = keep
            Dim taken = Answering(Sub() Find(Of Button)(ed, "KBtnSave").PerformClick(), Sub(b) b.DialogResult = DialogResult.OK)
            Assert.Contains(LangManager.Instance.GetString("PlatformAlreadyExists"), taken)
            ' None means the save closed nothing, so the editor stays open for another name.
            Assert.Equal(DialogResult.None, ed.DialogResult)
        End Using
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM Platform WHERE Name=@v", keep))
    End Sub

    <Fact>
    Public Sub SettingChangedInTheFormIsSavedToSettingsJson()
        ' The current value is flipped, so the save is always a change.
        Dim wanted = Not Options.Instance.FolderCounter
        Using f As New SettingsForm()
            f.Show()
            Find(Of CheckBox)(f, "KCheckBoxFoldersCounters").Checked = wanted
            Find(Of Button)(f, "KBtnSave").PerformClick()
            ' This setting asks the main window to reload its tree once the settings form has
            ' closed.
            Assert.Contains(ActionsAfterFormClosed.RELOADTREEVIEW, f.SettingsActions)
        End Using
        ' Boolean.ToString gives "True" or "False". Lowercasing it matches the JSON literal,
        ' written with one space after the colon.
        Assert.Contains("""FolderCounter"": " & wanted.ToString().ToLower(), IO.File.ReadAllText(PublicFcts.GetSettingsFile()))
    End Sub

End Class
