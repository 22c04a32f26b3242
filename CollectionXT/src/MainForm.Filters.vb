' Drives the ribbon's filter editor for the game list and reacts to changes in the filter
' collection. When a column is picked, FilteringVisibleFillValueControl shows the matching value
' editor (text box, combo box or date picker) and fills the combo with sorted lookup data or
' localized enum values. FiltersChanged handles filter events raised elsewhere: some only bring up
' the search ribbon tab, others rerun DataManager filtering and reload the display, and an edit
' request copies a filter's settings back into the ribbon controls. SelectAndActivateContextFilter
' is the shared step that makes the search tab visible and selected.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports CollectionXT.Classes
Imports CollectionXT.CoreParsersCollection
Imports CollectionXT.Forms
Imports CollectionXT.ThirdParty
Imports CollectionXT.ThirdParty.Rawg.Models
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Workspace
Imports ImageListView
Imports ImageListView.Properties
Imports Newtonsoft.Json

Partial Public Class MainForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region "CONSTANTS"
#End Region

#Region "ATTRIBUTES"

#End Region

#Region "CONTROLS"
#End Region


#Region "FILTER"
    ''' <summary>
    ''' Sets up the value input for the chosen filter column in two passes: first which of the three
    ''' editors is visible, then, for lookup columns only, what the combo box is bound to.
    ''' </summary>
    Private Sub FilteringVisibleFillValueControl(ByVal column As String)

        ' Exactly one editor is shown for a known column. A column named in none of these cases
        ' leaves the current visibility unchanged.
        Select Case column
            Case "Name", "Description", "PurchasePrice", "TimePlayed", "Profitability", "Rating"
                Me.KRibbonTextBoxFilterValue.Visible = True
                Me.KRibbonComboBoxFilterValue.Visible = False
                Me.KRibbonDateTimeFilterValue.Visible = False
            Case "IdPlatform", "WishlistPriority", "Status", "IdStore", "IdPublisher", "IdDeveloper", "Genres", "Tags", "ESD", "IdFormat"
                Me.KRibbonTextBoxFilterValue.Visible = False
                Me.KRibbonComboBoxFilterValue.Visible = True
                Me.KRibbonDateTimeFilterValue.Visible = False
            Case "PurchaseDate", "ReleaseDate"
                Me.KRibbonTextBoxFilterValue.Visible = False
                Me.KRibbonComboBoxFilterValue.Visible = False
                Me.KRibbonDateTimeFilterValue.Visible = True
        End Select

        ' Text, numeric and date columns have no case here, so the combo keeps its previous
        ' binding while hidden. Each lookup list is sorted by its display text before binding, and
        ' DropDownList stops free typing so only listed values can be chosen.
        Select Case column
            Case "IdPlatform"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PPlatformList Order By x.Name).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Name"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                ' Clearing Text after rebinding is meant to leave the combo with no choice shown,
                ' rather than the first item of the new list.
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "IdFormat"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PFormatList Order By x.Name).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Name"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "Status"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                ' Enum sources bind Item1 as the stored value and Item2 as the localized label the
                ' user sees.
                Me.KRibbonComboBoxFilterValue.DataSource = PublicFcts.GetLocalizedEnum(Of EnumGameStatus)()
                Me.KRibbonComboBoxFilterValue.ValueMember = "Item1"
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Item2"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "WishlistPriority"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = PublicFcts.GetLocalizedEnum(Of WishListPriority)()
                Me.KRibbonComboBoxFilterValue.ValueMember = "Item1"
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Item2"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "ESD"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = PublicFcts.GetLocalizedEnum(Of ESD)()
                Me.KRibbonComboBoxFilterValue.ValueMember = "Item1"
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Item2"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "IdStore"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PStoreList Order By x.Name).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Name"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "IdDeveloper"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PDevelopersList Order By x.Name).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Name"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "IdPublisher"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PPublisherList Order By x.Name).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Name"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "Genres"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                ' Genres are sorted and shown by Title, while every other lookup list uses Name.
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PGenreList Order By x.Title).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Title"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                Me.KRibbonComboBoxFilterValue.Text = ""
            Case "Tags"
                Me.KRibbonComboBoxFilterValue.DropDownStyle = ComboBoxStyle.DropDownList
                Me.KRibbonComboBoxFilterValue.DataSource = (From x In DataManager.Instance.PTagsList Order By x.Name).ToList
                Me.KRibbonComboBoxFilterValue.DisplayMember = "Name"
                Me.KRibbonComboBoxFilterValue.ValueMember = "Id"
                Me.KRibbonComboBoxFilterValue.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Handles filter-list events. Adding a filter only opens the search tab, while removing,
    ''' reordering, toggling or applying a predefined filter reruns filtering at once.
    ''' </summary>
    Private Sub FiltersChanged(sender As Object, e As GamesFiltersChangedEventArgs)
        ' While DisableEventsTemp is set, every event is ignored, so nothing is filtered or
        ' reloaded during that time.
        If Not Me.DisableEventsTemp Then
            Select Case e.EventType


                Case GamesFiltersChangedEventArgs.FiltersEvent.AddFilter

                    Me.SelectAndActivateContextFilter()


                Case GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter
                    ' A predefined filter replaces the active set: all current filters are
                    ' deactivated before it is appended.
                    DataManager.Instance.DesactivateAllFilters()
                    DataManager.Instance.PCurrentFilterItemsList.Add(e.Filter)

                    ' The order matters: the filter list view is refreshed, then the games are
                    ' filtered, and only then is the display reloaded, so LoadData works on the
                    ' new results.
                    Me.FindUCGameDisplay.UpdateFilterItemsList()
                    DataManager.Instance.FilterGames()
                    LoadData(True, True, True, True)
                ' These three events change which filters apply, so they run the same refresh
                ' sequence as a predefined filter, without touching the list contents.
                Case GamesFiltersChangedEventArgs.FiltersEvent.RemoveFilter, GamesFiltersChangedEventArgs.FiltersEvent.OrderChanged, GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged
                    Me.FindUCGameDisplay.UpdateFilterItemsList()
                    DataManager.Instance.FilterGames()
                    LoadData(True, True, True, True)

                Case GamesFiltersChangedEventArgs.FiltersEvent.EditFilter

                    ' A null filter is ignored, so the ribbon stays in add mode.
                    If e.Filter IsNot Nothing Then
                        Me.KRibbonBtnAddEditFilter.TextLine1 = LangManager.Instance.GetString("Edit")
                        Me.KRibbonBtnAddEditFilter.ImageLarge = My.Resources.funnel_edit

                        ' The button's Tag holds the UniqueId of the filter being edited, and its
                        ' caption and icon switch to edit mode.
                        Me.KRibbonBtnAddEditFilter.Tag = e.Filter.UniqueId

                        ' Only AND and OR are mapped. Any other operator value leaves both boxes
                        ' unchecked.
                        Me.KRibbonFilterPredicateAnd.Checked = (e.Filter.PredicateOperator = Filters.EnumPredicateOperator.AND)
                        Me.KRibbonFilterPredicateOr.Checked = (e.Filter.PredicateOperator = Filters.EnumPredicateOperator.OR)
                        Me.KRibbonFilterPredicateNot.Checked = (e.Filter.Negative)

                        Me.KRibbonBtnCancelEditFilter.Visible = True

                        ' Finds the column item whose Tag equals the filter's Field. For example,
                        ' if item 3 carries that field, selectedIndex becomes 3. If nothing
                        ' matches, -1 clears the selection.
                        Dim selectedIndex As Integer = -1
                        For i As Integer = 0 To Me.KRibbonComboBoxFilterColumns.Items.Count - 1
                            If Me.KRibbonComboBoxFilterColumns.Items(i).Tag = e.Filter.Field Then
                                selectedIndex = i
                                Exit For
                            End If
                        Next
                        Me.KRibbonComboBoxFilterColumns.SelectedIndex = selectedIndex
                        ' The column handler is called directly after the index is set. It runs
                        ' before the operation is looked up and the value is restored, so whatever
                        ' it prepares for the column is already in place.
                        Me.KRibbonComboBoxFilterColumns_SelectedIndexChanged(Me, EventArgs.Empty)


                        ' The operation is matched in the same way, by the item Tag against the
                        ' filter's Operation, with -1 when nothing matches.
                        selectedIndex = -1
                        For i As Integer = 0 To Me.KRibbonComboBoxFilterOperations.Items.Count - 1
                            If Me.KRibbonComboBoxFilterOperations.Items(i).Tag = e.Filter.Operation Then
                                selectedIndex = i
                                Exit For
                            End If
                        Next
                        Me.KRibbonComboBoxFilterOperations.SelectedIndex = selectedIndex
                        Me.KRibbonComboBoxFilterOperations_SelectedIndexChanged(Me, EventArgs.Empty)

                        ' The value is restored last, after the column and operation choices have
                        ' set up the editors it is written into.
                        Me.SetValueFromFilter(e.Filter.Value)

                        Me.SelectAndActivateContextFilter()

                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Makes sure the search context is part of the ribbon's contexts, then always switches to the
    ''' search tab.
    ''' </summary>
    Private Sub SelectAndActivateContextFilter()
        ' The Contains check keeps the context from being added twice. SelectedContext is rebuilt
        ' from the whole list only when it actually changed.
        If Not Me.ribbonContextList.Contains(MainForm.RibbonContextSearch) Then
            Me.ribbonContextList.Add(MainForm.RibbonContextSearch)
            Me.KryptonRibbon.SelectedContext = PublicFcts.convertArrayToString(Me.ribbonContextList)
        End If

        Me.KryptonRibbon.SelectedTab = Me.KRibbonTabSearch
    End Sub


#End Region


End Class
