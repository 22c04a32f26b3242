' Implements the main form's ribbon search and filtering of the game collection, along with
' copying and pasting games and switching what the views show. Quick and advanced searches rebuild
' the current filter list in DataManager.Instance with ContainsEx items and call FilterGames. Only
' when FilterGames returns True do they reload the views and highlight the text in the grid. The
' filter editor works in stages: picking a column sets the filter type, which fills the operator
' list and picks one of three value controls to show. Picking an operator then enables that
' control and the add/edit button, which parses the value into a FilterItem. Copy keeps a game in
' mCopyGame, and UpdateRibbonTabs reads it to enable pasting.
Imports CollectionXT.Data
Imports CollectionXT.Filters
Imports CollectionXT.Parsers
Imports Google.Apis.Drive.v3

Imports CollectionXT.CollectionWishlistControl.DisplayEventArgs
Imports CollectionXT.FilteringControl.RibbonFilteringEventArgs
Imports CollectionXT.SearchControl.RibbonSearchEventArgs
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports System.Windows.Forms

Imports Manina.Windows.Forms
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Workspace
Imports Microsoft.AppCenter.Crashes
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.IO
Imports System.Drawing.Imaging
Imports CollectionXT.IGDBPlatformsMapping
Imports CollectionXT.XMLPlatformsMapping
Imports Ini.Net
Imports Newtonsoft.Json
Imports System.Reflection.Emit
Imports System.Xml.Serialization
Imports Microsoft.Web.WebView2.Core
Imports CollectionXT.XMLGamesMapping
Imports System.IO.Compression
Imports System.Drawing.Drawing2D
Imports CollectionXT.DLLSecurity
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Logging
Imports ComponentFactory.Krypton.Toolkit.KryptonColorTable

Partial Public Class MainForm
    Inherits KryptonForm
    ''' <summary>
    ''' Name of the contextual ribbon tab for search, as it is stored in ribbonContextList; the
    ''' button handler below removes it from that list to close the tab.
    ''' </summary>
    Private Const RibbonContextSearch As String = "Search"

    ''' <summary>
    ''' Game picked by the copy button. It stays set until a paste clears it, so each copy allows
    ''' exactly one paste, and its presence is what enables the paste button.
    ''' </summary>
    Private mCopyGame As Game


    ''' <summary>
    ''' Quick search over the game name only. A non-empty text replaces the search filters with one
    ''' ContainsEx item on "Name" and calls DesactivateAllFilters before filtering.
    ''' </summary>
    Private Sub Search(s As String)
        ' An empty text with filters still in the list takes the erase path instead, which resets
        ' both search boxes and reloads. An empty text with no filters does nothing.
        If Not String.IsNullOrEmpty(s) Then
            DataManager.Instance.ClearSearchFilters()
            DataManager.Instance.DesactivateAllFilters()
            DataManager.Instance.PCurrentFilterItemsList.Add(New FilterItem("Name", ComparisonOperator.ContainsEx, s, EnumPredicateOperator.AND, False, True, True))
            ' The reload and the highlight only happen when FilterGames returns True; otherwise
            ' the views keep their previous content.
            If DataManager.Instance.FilterGames() Then
                LoadData()
                FindUCGameDisplay()?.UpdateFilterItemsList()

                ' The highlight is limited to the grid column found for GamesColumn.ColumnName,
                ' passed as a one-element list of its index.
                CType(FindOutlookGrid(), KryptonDataGridView)?.HighlightSearch(s, New List(Of Integer) From {DataGridViewSetup.Instance.FindColumn(GamesColumn.ColumnName, FindOutlookGrid()).DataGridViewColumn.Index})
            End If
        ElseIf DataManager.Instance.PCurrentFilterItemsList.Count > 0 Then
            EraseSearch()
        End If
    End Sub

    ''' <summary>
    ''' Search started from the contextual Search tab. It adds one ContainsEx filter for each
    ''' checked field (Name, Description, Comments), all built with the AND predicate operator.
    ''' </summary>
    Private Sub AdvancedSearch(s As String)
        If Not String.IsNullOrEmpty(s) Then
            ' At least one field must be checked; otherwise a warning is shown and nothing is
            ' cleared or filtered.
            If Not (KRibbonSearchTabNameField.Checked Or KRibbonSearchTabDescField.Checked Or KRibbonSearchTabCommentsField.Checked) Then
                KryptonMessageBox.Show(LangManager.Instance.GetString("ErrorSearchField"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Collects the grid column indexes to highlight. Only the Name field adds one, so a
            ' search on Description or Comments alone filters the rows but highlights nothing.
            Dim lColumns As New List(Of Integer)
            DataManager.Instance.ClearSearchFilters()
            DataManager.Instance.DesactivateAllFilters()

            If KRibbonSearchTabNameField.Checked Then
                DataManager.Instance.PCurrentFilterItemsList.Add(New FilterItem("Name", ComparisonOperator.ContainsEx, s, EnumPredicateOperator.AND, False, True, True, ""))
                lColumns.Add(DataGridViewSetup.Instance.FindColumn(GamesColumn.ColumnName, FindOutlookGrid()).DataGridViewColumn.Index)
            End If
            If KRibbonSearchTabDescField.Checked Then
                DataManager.Instance.PCurrentFilterItemsList.Add(New FilterItem("Description", ComparisonOperator.ContainsEx, s, EnumPredicateOperator.AND, False, True, True, ""))
            End If
            If KRibbonSearchTabCommentsField.Checked Then
                DataManager.Instance.PCurrentFilterItemsList.Add(New FilterItem("Comments", ComparisonOperator.ContainsEx, s, EnumPredicateOperator.AND, False, True, True, ""))
            End If
            If DataManager.Instance.FilterGames() Then
                ' Unlike the quick search, this reload passes True for all four LoadData options.
                LoadData(True, True, True, True)
                FindUCGameDisplay()?.UpdateFilterItemsList()
                CType(FindOutlookGrid(), KryptonDataGridView)?.HighlightSearch(s, lColumns)
            End If
        End If
    End Sub



    ''' <summary>
    ''' Clears both ribbon search boxes, removes the grid highlight and the search filters, then
    ''' refreshes the filter list display and reloads the data.
    ''' </summary>
    Private Sub EraseSearch()
        KRibbonTextBoxSearch.Text = ""
        KRibbonTextBoxContextSearch.Text = ""
        CType(FindOutlookGrid(), KryptonDataGridView)?.HighlightSearch("")
        DataManager.Instance.ClearSearchFilters()
        FindUCGameDisplay()?.UpdateFilterItemsList()
        LoadData()
    End Sub


    ''' <summary>
    ''' Enables the edit, delete and copy buttons only when a game is available, either the one
    ''' passed in or, if none is passed, the one currently selected.
    ''' </summary>
    Private Sub UpdateRibbonTabs(Optional g As Game = Nothing)
        Dim selectedGame As Game = g
        If selectedGame Is Nothing Then
            selectedGame = GetSelectedGame()
        End If
        If selectedGame IsNot Nothing Then
            KRibbonEditGame.Enabled = True
            KRibbonDeleteGame.Enabled = True
            KRibbonCopyGame.Enabled = True
        Else
            KRibbonEditGame.Enabled = False
            KRibbonDeleteGame.Enabled = False
            KRibbonCopyGame.Enabled = False
        End If
        ' Paste depends only on a copied game being held, not on the current selection.
        KRibbonPasteGame.Enabled = mCopyGame IsNot Nothing
        ' Random selection needs a non-null game list with at least one entry; AndAlso keeps Count
        ' from being read on a null list.
        KRibbonRandomGame.Enabled = DataManager.Instance.IntelligentList(EnumCollectionType.Game) IsNot Nothing AndAlso DataManager.Instance.IntelligentList(EnumCollectionType.Game).Count > 0
    End Sub


    ''' <summary>
    ''' The three collection buttons report the choice through GamesDisplayCollectionChanged with
    ''' the button as sender, then sync the radio buttons in the game display panel.
    ''' </summary>
    Private Sub KRibbonGamesWishlist_Click(sender As Object, e As EventArgs) Handles KRibbonGamesWishlist.Click
        GamesDisplayCollectionChanged(KRibbonGamesWishlist, New GamesDisplayCollectionEventArgs(GamesDisplayCollection.WishlistOnly))
        FindUCGameDisplay()?.UpdateRadioBtnCollection()
    End Sub

    Private Sub KRibbonGamesCollection_Click(sender As Object, e As EventArgs) Handles KRibbonGamesCollection.Click
        GamesDisplayCollectionChanged(KRibbonGamesCollection, New GamesDisplayCollectionEventArgs(GamesDisplayCollection.CollectionOnly))
        FindUCGameDisplay()?.UpdateRadioBtnCollection()
    End Sub

    Private Sub KRibbonGamesAll_Click(sender As Object, e As EventArgs) Handles KRibbonGamesAll.Click
        GamesDisplayCollectionChanged(KRibbonGamesAll, New GamesDisplayCollectionEventArgs(GamesDisplayCollection.All))
        FindUCGameDisplay()?.UpdateRadioBtnCollection()
    End Sub


    Private Sub KRibbonHideAll_Click(sender As Object, e As EventArgs) Handles KRibbonHideAll.Click
        KryptonDockingManager.HideAllPages()
    End Sub

    Private Sub KRibbonShowAll_Click(sender As Object, e As EventArgs) Handles KRibbonShowAll.Click
        KryptonDockingManager.ShowAllPages()
    End Sub

    ''' <summary>
    ''' Shared key handler for the grid and the image list view. The exact runtime type of the
    ''' sender is compared, so other controls wired to it are ignored.
    ''' </summary>
    Private Sub GridKeyDown(sender As Object, e As KeyEventArgs)
        If sender.GetType = GetType(JDHSoftware.Krypton.Toolkit.KryptonOutlookGrid.KryptonOutlookGrid) OrElse sender.GetType = GetType(Manina.Windows.Forms.ImageListView) Then
            ' Delete removes the selected game. Up and Down show the game that is selected once
            ' the key is handled, passing False as DisplayGame's second argument.
            If e.KeyCode = Keys.Delete Then
                DeleteGame(GetSelectedGame)
            ElseIf e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                DisplayGame(GetSelectedGame, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Keeps the selected game, which may be Nothing, and refreshes the ribbon so paste reflects
    ''' it.
    ''' </summary>
    Private Sub KRibbonCopyGame_Click(sender As Object, e As EventArgs) Handles KRibbonCopyGame.Click
        mCopyGame = GetSelectedGame()
        UpdateRibbonTabs()
    End Sub

    ''' <summary>
    ''' Pastes the copied game as a new game created from its Clone.
    ''' </summary>
    Private Sub KRibbonPasteGame_Click(sender As Object, e As EventArgs) Handles KRibbonPasteGame.Click
        If mCopyGame IsNot Nothing Then
            Dim newGame As Game = CType(mCopyGame.Clone, Game)
            ' The clone gets the no-picture ids so the new game does not point at the source game's
            ' pictures.
            newGame.IdCoverPicture = New Guid(StaticInfos.NOPICTUREGUID)
            ' The same no-picture id is given to the platform-dependent cover and the backdrop as
            ' to the cover.
            newGame.IdCoverPicturePfDependent = New Guid(StaticInfos.NOPICTUREGUID)
            newGame.IdBackDropPicture = New Guid(StaticInfos.NOPICTUREGUID)
            DataManager.Instance.CreateGame(newGame)
            ' The held game is released after one paste, and the ribbon is refreshed so the paste
            ' button turns off.
            mCopyGame = Nothing
            UpdateRibbonTabs()

            ' When a filter is active, FilterGames runs again before the reload so the reloaded
            ' views are filtered over data that now includes the new game.
            If DataManager.Instance.IsFiltered Then
                DataManager.Instance.FilterGames()
            End If

            LoadData(True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Returns without changing anything while DisableEventsTemp is set. Otherwise it stores the
    ''' chosen release display mode directly in DataManager and reloads everything.
    ''' </summary>
    Private Sub GamesDisplayReleaseChanged(sender As Object, e As GamesDisplayReleaseEventArgs)
        If DisableEventsTemp Then
            Return
        End If
        DataManager.Instance._gamesDisplayRelease = e.DisplayRelease
        LoadData(True, True, True, True)
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Console.WriteLine(e.Control.ToString & " " & e.KeyCode.ToString)
        ' Ctrl+F opens the filter context. The key is matched by the name of its Keys value, so
        ' only the F key with Control held qualifies.
        If e.Control And e.KeyCode.ToString = "F" Then
            SelectAndActivateContextFilter()
        End If
    End Sub

    ''' <summary>
    ''' Closes the Search contextual tab by dropping its name from ribbonContextList and setting the
    ''' ribbon's selected context to what remains, converted to a string.
    ''' </summary>
    Private Sub KryptonRibbonGroupButton3_Click(sender As Object, e As EventArgs) Handles KryptonRibbonGroupButton3.Click
        If ribbonContextList.Contains(RibbonContextSearch) Then
            ribbonContextList.Remove(RibbonContextSearch)
        End If
        KryptonRibbon.SelectedContext = convertArrayToString(ribbonContextList)
    End Sub

    Private Sub KRibbonTextBoxSearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KRibbonTextBoxSearch.KeyPress
        ' ChrW(13) is the carriage return sent by Enter, so pressing Enter in the box runs the
        ' quick search.
        If e.KeyChar = ChrW(13) Then
            Search(KRibbonTextBoxSearch.Text)
        End If
    End Sub

    Private Sub KRibbonAdvancedFilters_Click(sender As Object, e As EventArgs) Handles KRibbonAdvancedFilters.Click
        SelectAndActivateContextFilter()
    End Sub

    Private Sub KRibbonSearchBtnSpecSearch_Click(sender As Object, e As EventArgs) Handles KRibbonSearchBtnSpecSearch.Click
        Search(KRibbonTextBoxSearch.Text)
    End Sub

    ''' <summary>
    ''' Erasing is skipped when the main search box is already empty.
    ''' </summary>
    Private Sub KRibbonSearchBtnSpecEraseSearch_Click(sender As Object, e As EventArgs) Handles KRibbonSearchBtnSpecEraseSearch.Click
        If Not String.IsNullOrEmpty(KRibbonTextBoxSearch.Text) Then
            EraseSearch()
        End If
    End Sub

    ''' <summary>
    ''' The two KeyUp handlers copy each search box into the other, so the main box and the
    ''' contextual box always show the same text whichever one was typed in.
    ''' </summary>
    Private Sub KRibbonTextBoxSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles KRibbonTextBoxSearch.KeyUp
        KRibbonTextBoxContextSearch.Text = KRibbonTextBoxSearch.Text
    End Sub

    Private Sub KRibbonTextBoxContextSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles KRibbonTextBoxContextSearch.KeyUp
        KRibbonTextBoxSearch.Text = KRibbonTextBoxContextSearch.Text
    End Sub

    ''' <summary>
    ''' Adds a new filter or updates the one being edited. Column, operator and a parsed value are
    ''' all required, and each missing one shows its own warning and leaves the list unchanged.
    ''' </summary>
    Private Sub KRibbonBtnAddFilter_Click(sender As Object, e As EventArgs) Handles KRibbonBtnAddEditFilter.Click

        'input controls check
        If KRibbonComboBoxFilterColumns.SelectedItem Is Nothing Then
            KryptonMessageBox.Show(LangManager.Instance.GetString("ErrorFilteringColumn"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If KRibbonComboBoxFilterOperations.SelectedItem Is Nothing Then
            KryptonMessageBox.Show(LangManager.Instance.GetString("ErrorFilteringOperation"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Item1 is Nothing when the visible control's text does not parse for the column's type,
        ' for example "abc" on a price column, so that case shows the value error.
        Dim tpValue As Tuple(Of Object, String) = GetValueToFilter()
        Dim filterItemValue As Object = tpValue.Item1
        If filterItemValue Is Nothing Then
            KryptonMessageBox.Show(LangManager.Instance.GetString("ErrorFilteringValue"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        'Add or modify the filteritem to the list
        If KRibbonBtnAddEditFilter.Tag IsNot Nothing Then
            ' A non-null button Tag holds the UniqueId of the filter being edited. First throws if
            ' no filter in the list has that id.
            Dim fItem = DataManager.Instance.PCurrentFilterItemsList.First(Function(x) x.UniqueId = CType(KRibbonBtnAddEditFilter.Tag, Guid))
            fItem.Field = CType(KRibbonComboBoxFilterColumns.SelectedItem, KryptonListItem).Tag.ToString()
            fItem.Operation = CType(CType(KRibbonComboBoxFilterOperations.SelectedItem, KryptonListItem).Tag, ComparisonOperator)
            fItem.Value = filterItemValue
            ' OR is used only when its radio button is checked; every other state gives AND.
            fItem.PredicateOperator = CType(If(KRibbonFilterPredicateOr.Checked, EnumPredicateOperator.OR, EnumPredicateOperator.AND), EnumPredicateOperator)
            fItem.Active = True
            fItem.ValueDisplay = tpValue.Item2
            fItem.Negative = KRibbonFilterPredicateNot.Checked
            ' Ends the edit after the selected filter has been updated in place.
            ClearFilterRibbonEdition()
        Else
            ' A new item takes the column and operator from the Tag of the selected list items and
            ' marks itself negative from the NOT button.
            Dim fItem As New FilterItem(CType(KRibbonComboBoxFilterColumns.SelectedItem, KryptonListItem).Tag.ToString(), CType(CType(KRibbonComboBoxFilterOperations.SelectedItem, KryptonListItem).Tag, ComparisonOperator), filterItemValue, CType(If(KRibbonFilterPredicateOr.Checked, EnumPredicateOperator.OR, EnumPredicateOperator.AND), EnumPredicateOperator), KRibbonFilterPredicateNot.Checked, True, False, tpValue.Item2)
            DataManager.Instance.PCurrentFilterItemsList.Add(fItem)
        End If

        ' Puts the editor back in its first stage: only the column list is enabled, the text box
        ' is the visible value control but disabled, and the add/edit button is off until an
        ' operator is chosen again.
        KRibbonComboBoxFilterColumns.Enabled = True
        KRibbonComboBoxFilterColumns.SelectedIndex = -1
        KRibbonComboBoxFilterOperations.Enabled = False
        KRibbonComboBoxFilterOperations.SelectedIndex = -1

        KRibbonTextBoxFilterValue.Visible = True
        KRibbonTextBoxFilterValue.TextBox.Enabled = False
        KRibbonTextBoxFilterValue.Text = ""

        KRibbonComboBoxFilterValue.Visible = False
        KRibbonComboBoxFilterValue.ComboBox.Enabled = False

        KRibbonDateTimeFilterValue.Visible = False
        KRibbonDateTimeFilterValue.Enabled = False

        KRibbonBtnAddEditFilter.Enabled = False


        ' Here FindUCGameDisplay is called without the null-conditional used elsewhere, so it runs
        ' only after FilterGames returns True.
        If DataManager.Instance.FilterGames() Then
            FindUCGameDisplay().UpdateFilterItemsList()
            LoadData(True, True, True, True)
        End If
    End Sub


    ''' <summary>
    ''' Picking a column fills the operator list for its filter type, shows the matching value
    ''' control and enables operator choice. Clearing the selection (index -1) empties and disables
    ''' the operator list.
    ''' </summary>
    Private Sub KRibbonComboBoxFilterColumns_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KRibbonComboBoxFilterColumns.SelectedIndexChanged
        If KRibbonComboBoxFilterColumns.SelectedIndex > -1 Then
            Dim t = GetFilterType(CType(KRibbonComboBoxFilterColumns.SelectedItem, KryptonListItem).Tag.ToString)
            FilteringFillComboOperations(t)
            FilteringVisibleFillValueControl(CType(KRibbonComboBoxFilterColumns.SelectedItem, KryptonListItem).Tag.ToString)
            KRibbonComboBoxFilterOperations.Enabled = True
        Else
            KRibbonComboBoxFilterOperations.Items.Clear()
            KRibbonComboBoxFilterOperations.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Picking an operator enables whichever value control is visible and the add/edit button. The
    ''' text box is emptied and focused, and the date picker starts at the current date.
    ''' </summary>
    Private Sub KRibbonComboBoxFilterOperations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KRibbonComboBoxFilterOperations.SelectedIndexChanged
        If KRibbonComboBoxFilterOperations.SelectedIndex > -1 Then
            If KRibbonTextBoxFilterValue.Visible Then
                KRibbonTextBoxFilterValue.TextBox().Enabled = True
                KRibbonTextBoxFilterValue.Text = ""
                KRibbonTextBoxFilterValue.TextBox.Focus()
            ElseIf KRibbonComboBoxFilterValue.Visible Then
                KRibbonComboBoxFilterValue.ComboBox().Enabled = True
                KRibbonComboBoxFilterValue.Enabled = True
                KRibbonComboBoxFilterValue.ComboBox().Focus()
            ElseIf KRibbonDateTimeFilterValue.Visible Then
                KRibbonDateTimeFilterValue.Enabled = True
                KRibbonDateTimeFilterValue.Value = Date.Now
            End If
            KRibbonBtnAddEditFilter.Enabled = True

        Else
            ' Clearing the operator disables the visible value control and the button. The combo
            ' also loses its data source and items, and the date picker resets to
            ' DateTimePicker.MinimumDateTime.
            If KRibbonTextBoxFilterValue.Visible Then
                KRibbonTextBoxFilterValue.TextBox().Enabled = False
                KRibbonTextBoxFilterValue.Text = ""
            ElseIf KRibbonComboBoxFilterValue.Visible Then
                KRibbonComboBoxFilterValue.DataSource = Nothing
                KRibbonComboBoxFilterValue.Items.Clear()
                KRibbonComboBoxFilterValue.ComboBox().Enabled = False
                KRibbonComboBoxFilterValue.Enabled = False
            ElseIf KRibbonDateTimeFilterValue.Visible Then
                KRibbonDateTimeFilterValue.Enabled = False
                KRibbonDateTimeFilterValue.Value = DateTimePicker.MinimumDateTime
            End If
            KRibbonBtnAddEditFilter.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Maps a column name to the kind of value it is filtered on, which drives both the operator
    ''' list and the parsing of the value.
    ''' </summary>
    Private Function GetFilterType(columnName As String) As FilterType
        Dim ft As FilterType
        Select Case columnName
            Case "Name", "Description"
                ft = FilterType.FilterString
            Case "PurchasePrice", "PricePerHour"
                ft = FilterType.FilterDecimal
            Case "ReleaseDate", "PurchaseDate"
                ft = FilterType.FilterDateTime
            Case "WishlistPriority", "Rating"
                ft = FilterType.FilterInteger
            Case "Profitability"
                ft = FilterType.FilterPercentage
            Case "TimePlayed"
                ft = FilterType.FilterTimeSpan
            Case "Status", "IdPlatform", "Tags", "IdStore", "IdDeveloper", "IdPublisher", "Genres", "ESD", "IdFormat"
                ft = FilterType.FilterEnum
        End Select
        Return ft
    End Function


    ''' <summary>
    ''' Reads the value from whichever value control is visible, checked in the order text, combo,
    ''' date. It returns the typed value (or Nothing on a parse failure) together with the text to
    ''' display for the filter.
    ''' </summary>
    Private Function GetValueToFilter() As Tuple(Of Object, String)
        Dim fValue As Object = Nothing
        Dim fValueDisplay As String = ""
        If KRibbonTextBoxFilterValue.Visible Then
            Dim textValue As String = KRibbonTextBoxFilterValue.Text
            ' The display text is the raw typed text even when the stored value is converted, so
            ' it still reads as the user entered it.
            fValueDisplay = textValue
            Select Case GetFilterType(CType(KRibbonComboBoxFilterColumns.SelectedItem, KryptonListItem).Tag.ToString)
                Case FilterType.FilterString
                    fValue = textValue
                ' Enum columns typed into the text box are parsed as their integer value, just
                ' like integer columns.
                Case FilterType.FilterInteger, FilterType.FilterEnum
                    Dim result As Integer
                    If Integer.TryParse(textValue, result) Then
                        fValue = result
                    End If
                Case FilterType.FilterDecimal
                    Dim result As Decimal
                    ' The TryParse calls use the current culture, so decimal and date separators
                    ' follow the user's regional settings.
                    If Decimal.TryParse(textValue, result) Then
                        fValue = result
                    End If
                Case FilterType.FilterDouble
                    Dim result As Double
                    If Double.TryParse(textValue, result) Then
                        fValue = result
                    End If
                Case FilterType.FilterPercentage
                    Dim result As Double
                    If Double.TryParse(textValue, result) Then
                        ' Percentages are entered as whole numbers and stored as fractions: typing
                        ' 25 stores 0.25.
                        fValue = result / 100
                    End If
                Case FilterType.FilterTimeSpan
                    Dim result As Double
                    If Double.TryParse(textValue, result) Then
                        ' Time played is entered in hours and stored as a TimeSpan: typing 1.5
                        ' gives one hour thirty minutes.
                        fValue = TimeSpan.FromHours(result)
                    End If
                Case FilterType.FilterDateTime
                    Dim result As DateTime
                    If DateTime.TryParse(textValue, result) Then
                        fValue = result
                    End If
            End Select
        ElseIf KRibbonComboBoxFilterValue.Visible Then
            Dim idColumn As String = CStr(CType(KRibbonComboBoxFilterColumns.SelectedItem, KryptonListItem).Tag)
            ' For combo columns the stored value is the item's SelectedValue, and the display text
            ' is the combo's visible text.
            fValue = KRibbonComboBoxFilterValue.SelectedValue
            fValueDisplay = KRibbonComboBoxFilterValue.Text

        ElseIf KRibbonDateTimeFilterValue.Visible Then
            ' Only the date part is kept, so a picker showing 14:30 stores midnight of that day.
            fValue = KRibbonDateTimeFilterValue.Value.Date
            fValueDisplay = KRibbonDateTimeFilterValue.Value.Date.ToString()
        End If
        Return Tuple.Create(Of Object, String)(fValue, fValueDisplay)
    End Function

    ''' <summary>
    ''' Loads a stored filter value back into whichever value control is visible, so an existing
    ''' filter can be edited.
    ''' </summary>
    Private Sub SetValueFromFilter(value As Object)
        If KRibbonTextBoxFilterValue.Visible Then
            KRibbonTextBoxFilterValue.Text = CStr(value)
        ElseIf KRibbonComboBoxFilterValue.Visible Then
            ' A null value clears the combo selection; any other value selects the item whose
            ' value matches it.
            If value Is Nothing Then
                KRibbonComboBoxFilterValue.SelectedIndex = -1
            Else
                KRibbonComboBoxFilterValue.SelectedValue = value
            End If
        ElseIf KRibbonDateTimeFilterValue.Visible Then
            KRibbonDateTimeFilterValue.Value = CDate(value)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the operator list for a filter type. Clearing it first stops operators from piling
    ''' up when the user switches columns. Each item's Tag holds the ComparisonOperator that the
    ''' add/edit handler reads back.
    ''' </summary>
    Private Sub FilteringFillComboOperations(type As Filters.FilterType)
        KRibbonComboBoxFilterOperations.Items.Clear()
        Select Case type
            Case FilterType.FilterString
                KRibbonComboBoxFilterOperations.Items.AddRange(New KryptonListItem() {New KryptonListItem(LangManager.Instance.GetString("ComparisonContains")) With {.Tag = Filters.ComparisonOperator.ContainsEx},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonEndsWith")) With {.Tag = Filters.ComparisonOperator.EndsWith},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonEqualString")) With {.Tag = Filters.ComparisonOperator.Equals},
                                                           New KryptonListItem(LangManager.Instance.GetString("ComparisonStartsWith")) With {.Tag = Filters.ComparisonOperator.StartsWith}})
            ' All numeric kinds, including percentages and time spans, share the equality and
            ' ordering operators.
            Case FilterType.FilterInteger, FilterType.FilterDecimal, FilterType.FilterTimeSpan, FilterType.FilterDouble, FilterType.FilterPercentage
                KRibbonComboBoxFilterOperations.Items.AddRange(New KryptonListItem() {New KryptonListItem(LangManager.Instance.GetString("ComparisonEqual")) With {.Tag = Filters.ComparisonOperator.Equals},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonGreaterThan")) With {.Tag = Filters.ComparisonOperator.GreaterThan},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonLessThan")) With {.Tag = Filters.ComparisonOperator.LessThan},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonGreaterThanOrEqual")) With {.Tag = Filters.ComparisonOperator.GreaterThanOrEqual},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonLessThanOrEqual")) With {.Tag = Filters.ComparisonOperator.LessThanOrEqual}})
            ' Dates get the same five operators as the numeric types.
            Case FilterType.FilterDateTime
                KRibbonComboBoxFilterOperations.Items.AddRange(New KryptonListItem() {New KryptonListItem(LangManager.Instance.GetString("ComparisonEqual")) With {.Tag = Filters.ComparisonOperator.Equals},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonGreaterThan")) With {.Tag = Filters.ComparisonOperator.GreaterThan},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonLessThan")) With {.Tag = Filters.ComparisonOperator.LessThan},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonGreaterThanOrEqual")) With {.Tag = Filters.ComparisonOperator.GreaterThanOrEqual},
                                                            New KryptonListItem(LangManager.Instance.GetString("ComparisonLessThanOrEqual")) With {.Tag = Filters.ComparisonOperator.LessThanOrEqual}})
            ' Enum columns only offer equality, labelled with the string-equality text.
            Case FilterType.FilterEnum
                KRibbonComboBoxFilterOperations.Items.AddRange(New KryptonListItem() {New KryptonListItem(LangManager.Instance.GetString("ComparisonEqualString")) With {.Tag = Filters.ComparisonOperator.Equals}})

        End Select
    End Sub

End Class
