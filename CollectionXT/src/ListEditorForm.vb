' Lets the user maintain seven reference lists of the game collection (developers, platforms,
' publishers, stores, genres, tags and formats) in one grid, and the selected tab decides which
' list is shown. The constructor picks the starting tab and the Load handler fills the grid
' through LoadGrid. Every tab click and every add, edit, delete or merge calls LoadGrid again, so
' the grid is rebuilt from DataManager after each change. Each row's Tag holds the entity Id,
' which is how edit, delete, merge and list-games find the entity behind a row. Changes that
' succeed add RELOADALL to ListEditorActions, which the caller can read after the form closes.
Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.AppCenter.Analytics

Public Class ListEditorForm

    ''' <summary>
    ''' Which list the grid currently shows. It is set by the constructor and by tab clicks, and
    ''' every action reads it to choose the entity type and the DataManager call.
    ''' </summary>
    Private list As EnumDataList
    ''' <summary>
    ''' Actions for the caller to perform once this form has closed. Each successful change adds
    ''' RELOADALL, and the Contains checks keep it to a single entry however many changes are made.
    ''' </summary>
    Public ListEditorActions As List(Of ActionsAfterFormClosed)

    ''' <summary>
    ''' Opens the editor on the list given by obj. Only the matching tab is selected here; the grid
    ''' is filled later, in the Load handler.
    ''' </summary>
    Public Sub New(obj As EnumDataList)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AllowFormChrome = Options.Instance.UseFormChrome

        Text = LangManager.Instance.GetString("ListEditorTitleForm")
        ' Created fresh for each form instance, so a caller sees only the actions caused during
        ' this session.
        ListEditorActions = New List(Of ActionsAfterFormClosed)
        list = obj

        ' Chooses the starting tab. A value not covered here leaves the navigator on its designer
        ' default page while list still holds that value.
        Select Case list
            Case EnumDataList.Developers
                KryptonNavigator1.SelectedPage = KPageDev
            Case EnumDataList.Platforms
                KryptonNavigator1.SelectedPage = KPagePlatforms
            Case EnumDataList.Publishers
                KryptonNavigator1.SelectedPage = KPagePublishers
            Case EnumDataList.Stores
                KryptonNavigator1.SelectedPage = KPageStores
            Case EnumDataList.Genres
                KryptonNavigator1.SelectedPage = KPageGenres
            Case EnumDataList.Tags
                KryptonNavigator1.SelectedPage = KPageTags
            Case EnumDataList.Formats
                KryptonNavigator1.SelectedPage = KPageFormats
        End Select
    End Sub

    ''' <summary>
    ''' Fills the grid for the starting list and records the opening of this form as an App Center
    ''' analytics event.
    ''' </summary>
    Private Sub ListEditorForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadGrid(list)
        Analytics.TrackEvent("ListEditorForm")
    End Sub

    ''' <summary>
    ''' Parameterless constructor: it only initializes the components and the chrome setting,
    ''' without choosing a list or creating ListEditorActions.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AllowFormChrome = Options.Instance.UseFormChrome
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for one list. All lists share six columns: 0 image, 1 name, 2 number of
    ''' games using the entry, 3 colour swatch, 4 keywords, 5 type, and each case shows only the
    ''' columns that list fills. Entries are sorted by name (by title for genres). Each count is a
    ''' full scan of PGameList, so the cost grows with entries times games.
    ''' </summary>
    Private Sub LoadGrid(type As EnumDataList)

        ' Clearing first keeps rows of the previous list from mixing with the new ones.
        KryptonDataGridView1.Rows.Clear()
        Select Case type
            Case EnumDataList.Stores
                KryptonDataGridView1.Columns(0).Visible = True
                KryptonDataGridView1.Columns(3).Visible = False
                KryptonDataGridView1.Columns(4).Visible = False
                KryptonDataGridView1.Columns(5).Visible = False
                ' Rows are collected in a list and added with a single AddRange call instead of
                ' one Add per entry.
                Dim rows As New List(Of DataGridViewRow)

                ' Pairs each store with its game count. For example, a store with Id 2 that three
                ' games reference through IdStore = 2 shows 3 in column 2.
                For Each item In DataManager.Instance.PStoreList.OrderBy(Function(p) p.Name).Select(Function(p) New Tuple(Of Store, Integer)(p, DataManager.Instance.PGameList.Where(Function(g) g.IdStore = p.Id).Count))
                    Dim row As New DataGridViewRow()
                    ' CreateCells takes its values in column order, so the six arguments must stay
                    ' aligned with the grid's columns even when a column is hidden.
                    row.CreateCells(KryptonDataGridView1, item.Item1.Image, item.Item1.Name, item.Item2, Nothing, Nothing, Nothing)
                    ' The Id in Tag is the only link from a row back to its entity, and the action
                    ' handlers rely on it.
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)

            Case EnumDataList.Developers
                KryptonDataGridView1.Columns(0).Visible = False
                KryptonDataGridView1.Columns(3).Visible = False
                KryptonDataGridView1.Columns(4).Visible = False
                KryptonDataGridView1.Columns(5).Visible = False
                Dim rows As New List(Of DataGridViewRow)

                For Each item In DataManager.Instance.PDevelopersList.OrderBy(Function(p) p.Name).Select(Function(p) New Tuple(Of Developer, Integer)(p, DataManager.Instance.PGameList.Where(Function(g) g.IdDeveloper = p.Id).Count))
                    Dim row As New DataGridViewRow()
                    row.CreateCells(KryptonDataGridView1, Nothing, item.Item1.Name, item.Item2, Nothing, Nothing, Nothing)
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)

            Case EnumDataList.Platforms
                KryptonDataGridView1.Columns(0).Visible = True
                KryptonDataGridView1.Columns(3).Visible = True
                KryptonDataGridView1.Columns(4).Visible = True
                KryptonDataGridView1.Columns(5).Visible = False
                Dim rows As New List(Of DataGridViewRow)

                For Each item In DataManager.Instance.PPlatformList.OrderBy(Function(p) p.Name).Select(Function(p) New Tuple(Of Platform, Integer)(p, DataManager.Instance.PGameList.Where(Function(g) g.IdPlatform = p.Id).Count))
                    Dim row As New DataGridViewRow()
                    ' Platforms are the only list that fills column 4, where the keywords are
                    ' joined with semicolons.
                    row.CreateCells(KryptonDataGridView1, item.Item1.Image, item.Item1.Name, item.Item2, Nothing, PublicFcts.ConcatList(item.Item1.Keywords, ";"c), Nothing)
                    ' Column 3 shows the platform colour. Setting the selection colour as well
                    ' keeps the swatch visible while the row is selected.
                    row.Cells(3).Style.BackColor = item.Item1.Color
                    row.Cells(3).Style.SelectionBackColor = item.Item1.Color
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)

            Case EnumDataList.Publishers
                KryptonDataGridView1.Columns(0).Visible = False
                KryptonDataGridView1.Columns(3).Visible = False
                KryptonDataGridView1.Columns(4).Visible = False
                KryptonDataGridView1.Columns(5).Visible = False
                Dim rows As New List(Of DataGridViewRow)

                For Each item In DataManager.Instance.PPublisherList.OrderBy(Function(p) p.Name).Select(Function(p) New Tuple(Of Publisher, Integer)(p, DataManager.Instance.PGameList.Where(Function(g) g.IdPublisher = p.Id).Count))
                    Dim row As New DataGridViewRow()
                    row.CreateCells(KryptonDataGridView1, Nothing, item.Item1.Name, item.Item2, Nothing, Nothing, Nothing)
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)

            Case EnumDataList.Genres
                KryptonDataGridView1.Columns(0).Visible = False
                KryptonDataGridView1.Columns(3).Visible = False
                KryptonDataGridView1.Columns(4).Visible = False
                KryptonDataGridView1.Columns(5).Visible = False
                Dim rows As New List(Of DataGridViewRow)

                ' Genres are counted by membership in each game's Genres collection, not by an id
                ' field on the game.
                For Each item In DataManager.Instance.PGenreList.OrderBy(Function(ge) ge.Title).Select(Function(ge) New Tuple(Of Genre, Integer)(ge, DataManager.Instance.PGameList.Where(Function(ga) ga.Genres.Contains(ge)).Count))
                    Dim row As New DataGridViewRow()
                    row.CreateCells(KryptonDataGridView1, Nothing, item.Item1.Title, item.Item2, Nothing, Nothing, Nothing)
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)

            Case EnumDataList.Tags
                KryptonDataGridView1.Columns(0).Visible = False
                KryptonDataGridView1.Columns(3).Visible = True
                KryptonDataGridView1.Columns(4).Visible = False
                KryptonDataGridView1.Columns(5).Visible = False
                Dim rows As New List(Of DataGridViewRow)

                For Each item In DataManager.Instance.PTagsList.OrderBy(Function(t) t.Name).Select(Function(t) New Tuple(Of Tag, Integer)(t, DataManager.Instance.PGameList.Where(Function(g) g.Tags.Contains(t)).Count))
                    Dim row As New DataGridViewRow()
                    row.CreateCells(KryptonDataGridView1, Nothing, item.Item1.Name, item.Item2, Nothing, Nothing, Nothing)
                    ' Tags reuse column 3 for their background colour, applied to both the normal
                    ' and the selected style.
                    row.Cells(3).Style.BackColor = item.Item1.BackColor
                    row.Cells(3).Style.SelectionBackColor = item.Item1.BackColor
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)

            Case EnumDataList.Formats
                KryptonDataGridView1.Columns(0).Visible = False
                KryptonDataGridView1.Columns(3).Visible = False
                KryptonDataGridView1.Columns(4).Visible = False
                KryptonDataGridView1.Columns(5).Visible = True
                ' Column 5 is used only by formats, so its header text is set here each time
                ' formats are loaded.
                KryptonDataGridView1.Columns(5).HeaderText = "Type"
                Dim rows As New List(Of DataGridViewRow)

                For Each item In DataManager.Instance.PFormatList.OrderBy(Function(gf) gf.Name).Select(Function(gf) New Tuple(Of Format, Integer)(gf, DataManager.Instance.PGameList.Where(Function(g) g.IdFormat = gf.Id).Count))
                    Dim row As New DataGridViewRow()
                    ' The name of the format's Type enum value is the key passed to LangManager,
                    ' so each Type value needs a matching localized string.
                    row.CreateCells(KryptonDataGridView1, item.Item1.Image, item.Item1.Name, item.Item2, Nothing, Nothing, LangManager.Instance.GetString(item.Item1.Type.ToString))
                    row.Tag = item.Item1.Id
                    rows.Add(row)
                Next
                KryptonDataGridView1.Rows.AddRange(rows.ToArray)
        End Select
        ' Selecting the first row lets SelectionChanged enable the row buttons. An empty list
        ' disables them explicitly, so buttons enabled for the previous list do not stay active.
        If KryptonDataGridView1.Rows.Count > 0 Then
            KryptonDataGridView1.Rows(0).Selected = True
        Else
            BtnSpecEdit.Enabled = ButtonEnabled.False
            BtnSpecDelete.Enabled = ButtonEnabled.False
            BtnSpecMerge.Enabled = ButtonEnabled.False
            BtnSpecListGames.Enabled = ButtonEnabled.False
        End If
    End Sub

    ''' <summary>
    ''' Maps the clicked page to its list by comparing page names, then reloads. A page name that
    ''' matches none of the seven leaves list unchanged and simply reloads the current list.
    ''' </summary>
    Private Sub KryptonNavigator1_TabClicked(sender As Object, e As ComponentFactory.Krypton.Navigator.KryptonPageEventArgs) Handles KryptonNavigator1.TabClicked
        Dim nav As String = e.Item.Name

        If nav = KPageDev.Name Then
            list = EnumDataList.Developers
        ElseIf nav = KPagePlatforms.Name Then
            list = EnumDataList.Platforms
        ElseIf nav = KPagePublishers.Name Then
            list = EnumDataList.Publishers
        ElseIf nav = KPageStores.Name Then
            list = EnumDataList.Stores
        ElseIf nav = KPageGenres.Name Then
            list = EnumDataList.Genres
        ElseIf nav = KPageTags.Name Then
            list = EnumDataList.Tags
        ElseIf nav = KPageFormats.Name Then
            list = EnumDataList.Formats
        End If
        LoadGrid(list)
    End Sub

    Private Sub KBtnClose_Click(sender As Object, e As EventArgs) Handles KBtnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Double-clicking a cell runs the same Edit as the edit button. Edit does nothing when no row
    ''' is selected.
    ''' </summary>
    Private Sub KryptonDataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles KryptonDataGridView1.CellDoubleClick

        Edit()
    End Sub

    ''' <summary>
    ''' Opens the shared item editor in ADD mode, with no entity, for the current list. Only an OK
    ''' result reloads the grid and flags RELOADALL, and the dialog is disposed in either case.
    ''' </summary>
    Private Sub BtnSpecAdd_Click(sender As Object, e As EventArgs) Handles BtnSpecAdd.Click
        Dim objForm As New Form

        Select Case list
            Case EnumDataList.Platforms
                objForm = New GenericItemEditorForm(EnumDataList.Platforms, EditAddType.ADD, Nothing)
            Case EnumDataList.Developers
                objForm = New GenericItemEditorForm(EnumDataList.Developers, EditAddType.ADD, Nothing)
            Case EnumDataList.Publishers
                objForm = New GenericItemEditorForm(EnumDataList.Publishers, EditAddType.ADD, Nothing)
            Case EnumDataList.Stores
                objForm = New GenericItemEditorForm(EnumDataList.Stores, EditAddType.ADD, Nothing)
            Case EnumDataList.Genres
                objForm = New GenericItemEditorForm(EnumDataList.Genres, EditAddType.ADD, Nothing)
            Case EnumDataList.Tags
                objForm = New GenericItemEditorForm(EnumDataList.Tags, EditAddType.ADD, Nothing)
            Case EnumDataList.Formats
                objForm = New GenericItemEditorForm(EnumDataList.Formats, EditAddType.ADD, Nothing)
        End Select
        objForm.ShowDialog()
        If objForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            LoadGrid(list)
            If Not ListEditorActions.Contains(ActionsAfterFormClosed.RELOADALL) Then ListEditorActions.Add(ActionsAfterFormClosed.RELOADALL)
        End If
        objForm.Dispose()
    End Sub

    Private Sub BtnSpecEdit_Click(sender As Object, e As EventArgs) Handles BtnSpecEdit.Click
        Edit()
    End Sub

    ''' <summary>
    ''' Edits the entity behind the first selected row. Its Tag Id is converted with CInt, looked up
    ''' through the matching DataManager getter and passed to the item editor in EDIT mode.
    ''' </summary>
    Private Sub Edit()
        Dim objForm As New Form

        If KryptonDataGridView1.SelectedRows.Count > 0 Then
            Select Case list
                Case EnumDataList.Platforms
                    objForm = New GenericItemEditorForm(EnumDataList.Platforms, EditAddType.EDIT, DataManager.Instance.GetPlatform(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
                Case EnumDataList.Developers
                    objForm = New GenericItemEditorForm(EnumDataList.Developers, EditAddType.EDIT, DataManager.Instance.GetDeveloper(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
                Case EnumDataList.Publishers
                    objForm = New GenericItemEditorForm(EnumDataList.Publishers, EditAddType.EDIT, DataManager.Instance.GetPublisher(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
                Case EnumDataList.Stores
                    objForm = New GenericItemEditorForm(EnumDataList.Stores, EditAddType.EDIT, DataManager.Instance.GetStore(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
                Case EnumDataList.Genres
                    objForm = New GenericItemEditorForm(EnumDataList.Genres, EditAddType.EDIT, DataManager.Instance.GetGenre(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
                Case EnumDataList.Tags
                    objForm = New GenericItemEditorForm(EnumDataList.Tags, EditAddType.EDIT, DataManager.Instance.GetTag(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
                Case EnumDataList.Formats
                    objForm = New GenericItemEditorForm(EnumDataList.Formats, EditAddType.EDIT, DataManager.Instance.GetFormat(CInt(KryptonDataGridView1.SelectedRows(0).Tag)))
            End Select

            objForm.ShowDialog()

            ' Cancel leaves the grid and ListEditorActions untouched. OK reloads, so renamed
            ' entries are re-sorted and the counts refreshed.
            If objForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
                LoadGrid(list)
                If Not ListEditorActions.Contains(ActionsAfterFormClosed.RELOADALL) Then ListEditorActions.Add(ActionsAfterFormClosed.RELOADALL)
            End If
            objForm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Deletes only the entity of the first selected row, even when several rows are selected, by
    ''' calling that entity's own Delete. If games still use it, a StillUsedGamesException carries
    ''' the number of such games, and the grid is left as it was.
    ''' </summary>
    Private Sub BtnSpecDelete_Click(sender As Object, e As EventArgs) Handles BtnSpecDelete.Click
        If KryptonDataGridView1.SelectedRows.Count > 0 Then
            Try
                Select Case list
                    Case EnumDataList.Platforms
                        Dim selPlatform As Platform = DataManager.Instance.GetPlatform(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        selPlatform.Delete()
                    Case EnumDataList.Developers
                        Dim selDeveloper As Developer = DataManager.Instance.GetDeveloper(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        selDeveloper.Delete()
                    Case EnumDataList.Publishers
                        Dim selPublisher As Publisher = DataManager.Instance.GetPublisher(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        selPublisher.Delete()
                    Case EnumDataList.Stores
                        Dim selStore As Store = DataManager.Instance.GetStore(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        selStore.Delete()
                    Case EnumDataList.Genres
                        Dim gen As Genre = DataManager.Instance.GetGenre(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        gen.Delete()
                    Case EnumDataList.Tags
                        Dim selTag As Tag = DataManager.Instance.GetTag(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        selTag.Delete()
                    Case EnumDataList.Formats
                        Dim selFormat As Format = DataManager.Instance.GetFormat(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag)))
                        selFormat.Delete()
                End Select
                ' Reloading and flagging happen only when Delete returned without throwing.
                LoadGrid(list)
                If Not ListEditorActions.Contains(ActionsAfterFormClosed.RELOADALL) Then ListEditorActions.Add(ActionsAfterFormClosed.RELOADALL)
            Catch ex As StillUsedGamesException
                ' The localized template for the current list is formatted with the game count
                ' from the exception as its first argument.
                Dim msg As String = ""
                Select Case list
                    Case EnumDataList.Platforms
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForPlatforms"), ex.NbGames.ToString())
                    Case EnumDataList.Developers
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForDevelopers"), ex.NbGames.ToString())
                    Case EnumDataList.Publishers
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForPublishers"), ex.NbGames.ToString())
                    Case EnumDataList.Stores
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForStores"), ex.NbGames.ToString())
                    Case EnumDataList.Genres
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForGenres"), ex.NbGames.ToString())
                    Case EnumDataList.Tags
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForTags"), ex.NbGames.ToString())
                    Case EnumDataList.Formats
                        msg = String.Format(LangManager.Instance.GetString("StillGamesForFormats"), ex.NbGames.ToString())
                End Select
                KryptonMessageBox.Show(msg, LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Catch ex As Exception
                ' Any other failure is reported with its message, and the grid is not reloaded.
                KryptonMessageBox.Show(LangManager.Instance.GetString("UnexpectedError") & " : " & ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Merges two or more selected entries into one that the user picks in MergeSelectionForm. Each
    ''' selected row becomes a list item that shows its column 1 name and carries its Id in Tag. The
    ''' chosen Id is kept, and every other selected Id is deleted after the games have been updated.
    ''' </summary>
    Private Sub BtnSpecMerge_Click(sender As Object, e As EventArgs) Handles BtnSpecMerge.Click
        If KryptonDataGridView1.SelectedRows.Count > 1 Then
            ' A value of -1 marks that no entry was chosen. It stays -1 unless the dialog returns
            ' OK, and in that case the merge is skipped.
            Dim resid As Integer = -1
            Dim idSelected As New List(Of ComponentFactory.Krypton.Toolkit.KryptonListItem)
            Dim idToDel As New List(Of Integer)

            For Each row As DataGridViewRow In KryptonDataGridView1.SelectedRows
                ' Column 1 holds the displayed name, and the row's Tag Id is carried along so the
                ' chosen item can be traced back to its entity.
                idSelected.Add(New ComponentFactory.Krypton.Toolkit.KryptonListItem(row.Cells(1).Value.ToString) With {.Tag = row.Tag})
                idToDel.Add(CInt(row.Tag))
            Next

            Dim f As New MergeSelectionForm(idSelected)

            ' The dialog result is read before Dispose, and GetSelectedId is used only after an OK
            ' result.
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                resid = f.GetSelectedId
            End If
            f.Dispose()

            If resid > -1 Then
                ' Removing the kept Id from idToDel stops that entry from being deleted. Example:
                ' rows with Ids 4, 7 and 9 selected and 7 kept leaves idToDel = {4, 9}. These are
                ' passed with 7 to the update call and then deleted one by one.
                idToDel.Remove(resid)
                ' Lists stored as a single id field on each game go through the UpdateGames calls.
                ' Genres and tags, held as collections on each game, go through the Merge calls.
                ' In every case the update runs before the deletes of the entries it was given.
                Select Case list
                    Case EnumDataList.Platforms
                        DataManager.Instance.UpdateGamesPlatform(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeletePlatform(DataManager.Instance.GetPlatform(id))
                        Next
                    Case EnumDataList.Developers
                        DataManager.Instance.UpdateGamesDeveloper(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeleteDeveloper(DataManager.Instance.GetDeveloper(id))
                        Next
                    Case EnumDataList.Publishers
                        DataManager.Instance.UpdateGamesPublisher(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeletePublisher(DataManager.Instance.GetPublisher(id))
                        Next
                    Case EnumDataList.Stores
                        DataManager.Instance.UpdateGamesStore(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeleteStore(DataManager.Instance.GetStore(id))
                        Next
                    Case EnumDataList.Formats
                        DataManager.Instance.UpdateGamesFormat(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeleteFormat(DataManager.Instance.GetFormat(id))
                        Next
                    Case EnumDataList.Genres
                        DataManager.Instance.MergeGamesGenre(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeleteGenre(DataManager.Instance.GetGenre(id))
                        Next
                    Case EnumDataList.Tags
                        DataManager.Instance.MergeGamesTag(idToDel, resid)
                        For Each id As Integer In idToDel
                            DataManager.Instance.DeleteTag(DataManager.Instance.GetTag(id))
                        Next
                End Select
                ' The flag and the reload follow the deletes, so the grid and the caller see the
                ' merged state.
                If Not ListEditorActions.Contains(ActionsAfterFormClosed.RELOADALL) Then ListEditorActions.Add(ActionsAfterFormClosed.RELOADALL)
                LoadGrid(list)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edit, delete and list-games need at least one selected row, and merge needs at least two.
    ''' </summary>
    Private Sub KryptonDataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles KryptonDataGridView1.SelectionChanged
        If KryptonDataGridView1.SelectedRows.Count > 0 Then
            BtnSpecEdit.Enabled = ButtonEnabled.True
            BtnSpecDelete.Enabled = ButtonEnabled.True
            BtnSpecListGames.Enabled = ButtonEnabled.True
        Else
            BtnSpecEdit.Enabled = ButtonEnabled.False
            BtnSpecDelete.Enabled = ButtonEnabled.False
            BtnSpecListGames.Enabled = ButtonEnabled.False
        End If

        If KryptonDataGridView1.SelectedRows.Count > 1 Then
            BtnSpecMerge.Enabled = ButtonEnabled.True
        Else
            BtnSpecMerge.Enabled = ButtonEnabled.False
        End If
    End Sub

    ''' <summary>
    ''' Shows the names of the games that use the first selected entry, one name per line. Id-based
    ''' lists compare the game's field with the row Tag. Genres and tags fetch the entity and test
    ''' membership in the game's collection, repeating that lookup for every game.
    ''' </summary>
    Private Sub BtnSpecListGames_Click(sender As Object, e As EventArgs) Handles BtnSpecListGames.Click

        If KryptonDataGridView1.SelectedRows.Count > 0 Then
            Dim sb As New Text.StringBuilder
            Dim games As New List(Of Game)

            Select Case list
                Case EnumDataList.Platforms
                    games = DataManager.Instance.PGameList.Where(Function(g) g.IdPlatform = Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))).ToList()
                Case EnumDataList.Developers
                    games = DataManager.Instance.PGameList.Where(Function(g) g.IdDeveloper = Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))).ToList()
                Case EnumDataList.Publishers
                    games = DataManager.Instance.PGameList.Where(Function(g) g.IdPublisher = Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))).ToList()
                Case EnumDataList.Stores
                    games = DataManager.Instance.PGameList.Where(Function(g) g.IdStore = Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))).ToList()
                Case EnumDataList.Genres
                    games = DataManager.Instance.PGameList.Where(Function(g) g.Genres.Contains(DataManager.Instance.GetGenre(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))))).ToList()
                Case EnumDataList.Tags
                    games = DataManager.Instance.PGameList.Where(Function(g) g.Tags.Contains(DataManager.Instance.GetTag(Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))))).ToList()
                Case EnumDataList.Formats
                    games = DataManager.Instance.PGameList.Where(Function(g) g.IdFormat = Integer.Parse(CStr(KryptonDataGridView1.SelectedRows(0).Tag))).ToList()
            End Select

            For Each g As Game In games
                sb.AppendLine(g.Name)
            Next

            ' When no game matches, the message box is shown with empty text.
            If sb.Length() = 0 Then
                KryptonMessageBox.Show(sb.ToString, LangManager.Instance.GetString("MatchingGames"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                KryptonMessageBox.Show(sb.ToString, LangManager.Instance.GetString("MatchingGames"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape sets DialogResult to Cancel, which closes the form when it is shown as a modal
    ''' dialog.
    ''' </summary>
    Private Sub ListEditorForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            DialogResult = DialogResult.Cancel
        End If
    End Sub

End Class
