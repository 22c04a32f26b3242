' Runs the game display side panel: radio buttons choose which games show by collection status and
' by release status, a combo box holds named filter sets, and a list box shows the current set's
' filters with a right-click menu. Most user actions write to DataManager.Instance and then raise
' an event through EventsSingleton.Instance (GamesDisplayCollectionChanged,
' GamesDisplayReleaseChanged or FiltersChanged) instead of refreshing other views directly. The
' public Update methods work the other way, rebuilding the controls from DataManager state, and
' Initialize calls them in turn. Each list entry carries its FilterItem or FilterSet in Tag, and
' the handlers read it back through the selected index.
Imports ComponentFactory.Krypton.Toolkit

Public Class UCGameDisplay
   ''' <summary>
   ''' Set by a right-click on the filter list so that the next MouseLeave keeps the selection once.
   ''' MouseLeave then resets it, so any later leave clears the selection again.
   ''' </summary>
   Private boolCtxDisplay As Boolean

   'on encapsule tous les radios buttons de mise a jour des masques gamecollection dans une seul classe
   Private Sub UCGameDisplay_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      boolCtxDisplay = False
      ' The mouse handlers are attached to the inner standard ListBox of the Krypton control,
      ' where right-click selection and double-click are handled, and are wired here rather than
      ' with Handles.
      AddHandler KListBoxFilterHistory.ListBox.MouseDown, AddressOf KListBoxFilterHistory_MouseDown
      AddHandler KListBoxFilterHistory.ListBox.MouseLeave, AddressOf KListBoxFilterHistory_MouseLeave
      AddHandler KListBoxFilterHistory.ListBox.MouseDoubleClick, AddressOf KListBoxFilterHistory_MouseDoubleClick
   End Sub

   ''' <summary>
   ''' CheckedChanged fires both for the button being unchecked and for the one being checked, so
   ''' the Checked test raises the event once per switch, from the newly checked button. For
   ''' example, going from All to Wishlist runs both handlers, but only the Wishlist one sends
   ''' WishlistOnly.
   ''' </summary>
   Private Sub KRadioBtnAll_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnColAll.CheckedChanged
      'appelle l event de mise a jour du filtre gamecollection
      If KRadioBtnColAll.Checked Then EventsSingleton.Instance.GamesDisplayCollectionChanged(sender, New GamesDisplayCollectionEventArgs(GamesDisplayCollection.All))
   End Sub
   Private Sub KRadioBtnCollection_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnColCollection.CheckedChanged
      'appelle l event de mise a jour du filtre gamecollection
      If KRadioBtnColCollection.Checked Then EventsSingleton.Instance.GamesDisplayCollectionChanged(sender, New GamesDisplayCollectionEventArgs(GamesDisplayCollection.CollectionOnly))
   End Sub
   Private Sub KRadioBtnWishlist_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnColWishlist.CheckedChanged
      'appelle l event de mise a jour du filtre gamecollection
      If KRadioBtnColWishlist.Checked Then EventsSingleton.Instance.GamesDisplayCollectionChanged(sender, New GamesDisplayCollectionEventArgs(GamesDisplayCollection.WishlistOnly))
   End Sub

   ''' <summary>
   ''' Mirrors DataManager's collection mode onto the three buttons, and at most one comparison is
   ''' True. Setting Checked runs the CheckedChanged handlers above, so a button that becomes
   ''' checked here also raises GamesDisplayCollectionChanged with the value it already reflects.
   ''' </summary>
   Public Sub UpdateRadioBtnCollection()
      KRadioBtnColAll.Checked = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.All)
      KRadioBtnColCollection.Checked = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.CollectionOnly)
      KRadioBtnColWishlist.Checked = (DataManager.Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly)
   End Sub

   'on encapsule tous les radios buttons de mise a jour des masques gamecollection dans une seul classe
   Private Sub KRadioBtnRellAll_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnRellAll.CheckedChanged
      'appelle l event de mise a jour du filtre gamelease
      If KRadioBtnRellAll.Checked Then EventsSingleton.Instance.GamesDisplayReleaseChanged(sender, New GamesDisplayReleaseEventArgs(GamesDisplayRelease.All))
   End Sub
   ''' <summary>
   ''' Released maps to GamesDisplayRelease.Current and Planned maps to Future, so the button names
   ''' and enum values differ.
   ''' </summary>
   Private Sub KRadioBtnRelReleased_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnRelReleased.CheckedChanged
      'appelle l event de mise a jour du filtre gamelease
      If KRadioBtnRelReleased.Checked Then EventsSingleton.Instance.GamesDisplayReleaseChanged(sender, New GamesDisplayReleaseEventArgs(GamesDisplayRelease.Current))
   End Sub
   Private Sub KRadioBtnRelPlanned_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioBtnRelPlanned.CheckedChanged
      'appelle l event de mise a jour du filtre gamelease
      If KRadioBtnRelPlanned.Checked Then EventsSingleton.Instance.GamesDisplayReleaseChanged(sender, New GamesDisplayReleaseEventArgs(GamesDisplayRelease.Future))
   End Sub

   ''' <summary>
   ''' Does the same as UpdateRadioBtnCollection for the release mode, with the same side effect of
   ''' raising GamesDisplayReleaseChanged for a button that becomes checked.
   ''' </summary>
   Public Sub UpdateRadioBtnRelease()
      KRadioBtnRellAll.Checked = (DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.All)
      KRadioBtnRelReleased.Checked = (DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Current)
      KRadioBtnRelPlanned.Checked = (DataManager.Instance._gamesDisplayRelease = GamesDisplayRelease.Future)
   End Sub

   Private Sub KBtnAddFilter_Click(sender As Object, e As EventArgs)
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddFilter))
   End Sub
   ''' <summary>
   ''' Only raises AddFilter with no FilterItem attached, the same event as the New context item.
   ''' </summary>
   Private Sub BtnSpecHeaderGroupFilters_Click(sender As Object, e As EventArgs) Handles BtnSpecHeaderGroupFilters.Click
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddFilter))
   End Sub

   ''' <summary>
   ''' Shapes the menu to fit what was right-clicked. The single-filter group shows only when an
   ''' item is selected, and inside it exactly one of Disable or Enable shows, following that
   ''' filter's Active flag. The all-filters group shows when the list has items, and Disable all or
   ''' Enable all each show only when at least one filter in the current list is active or inactive
   ''' respectively, so a mixed list shows both.
   ''' </summary>
   Private Sub KCtxMnuFiltersList_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles KCtxMnuFiltersList.Opening
      KCtxFiltersItemsOneFilter.Visible = KListBoxFilterHistory.SelectedItem IsNot Nothing
      If KCtxFiltersItemsOneFilter.Visible Then
         KCtxFiltersDisable.Visible = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem).Active
         KCtxFiltersEnable.Visible = Not KCtxFiltersDisable.Visible
      End If
      KCtxFiltersItemsAllFilters.Visible = KListBoxFilterHistory.Items.Count > 0
      If KCtxFiltersItemsAllFilters.Visible Then
         KCtxFiltersDisableAll.Visible = DataManager.Instance.PCurrentFilterItemsList.Where(Function(x) x.Active = True).Count > 0
         KCtxFiltersEnableAll.Visible = DataManager.Instance.PCurrentFilterItemsList.Where(Function(x) x.Active = False).Count > 0
      End If
   End Sub

   'mise en place de la mecanique du clic droit sur une listview et donc un listbox standard (ce n'est pas dispo dans les classes krypton directement at this moment)
   Private Sub KListBoxFilterHistory_MouseDown(sender As Object, e As MouseEventArgs)
      ' A right-click selects the item under the cursor so the menu acts on it. Clicking below the
      ' bottom of the last item, in the empty part of the list, clears the selection instead, so
      ' Opening hides the single-filter items.
      If e.Button = MouseButtons.Right Then
         If KListBoxFilterHistory.Items.Count <> 0 Then
            Dim ClosestItem As Rectangle = KListBoxFilterHistory.GetItemRectangle(KListBoxFilterHistory.Items.Count - 1)
            If e.Y < ClosestItem.Bottom Then
               ' Get Item at position
               Dim Index As Integer = KListBoxFilterHistory.IndexFromPoint(e.Location)
               ' Select Item
               If Index >= 0 AndAlso Index <> &HFFFF Then
                  KListBoxFilterHistory.SelectedIndex = Index
               End If
            Else
               KListBoxFilterHistory.ClearSelected()
            End If
         End If
         ' Set on every right-click, even on an empty list, so the next MouseLeave keeps the
         ' selection that the menu handlers then read through SelectedIndex.
         boolCtxDisplay = True
      End If
   End Sub
   Private Sub KListBoxFilterHistory_MouseLeave(sender As Object, e As EventArgs)
      ' Without a pending right-click, leaving the list drops the selection, so no highlight stays
      ' once the pointer is gone.
      If Not boolCtxDisplay Then
         KListBoxFilterHistory.ClearSelected()
      Else
         boolCtxDisplay = False
      End If
   End Sub

   Private Sub KCtxFiltersNew_Click(sender As Object, e As EventArgs) Handles KCtxFiltersNew.Click
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddFilter))
   End Sub

   Private Sub KCtxFiltersEdit_Click(sender As Object, e As EventArgs) Handles KCtxFiltersEdit.Click
      ' Sends EditFilter together with the FilterItem stored in the selected entry's Tag.
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.EditFilter, CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)))
   End Sub

   Private Sub KCtxFiltersDelete_Click(sender As Object, e As EventArgs) Handles KCtxFiltersDelete.Click
      ' The removal goes through the current list by UniqueId, so the object removed is the one
      ' DataManager holds with that id, and First throws if none matches. The list box is not
      ' rebuilt here; raising RemoveFilter tells listeners that the filters changed.
      If KListBoxFilterHistory.Items.Count > 0 AndAlso KListBoxFilterHistory.SelectedIndex > -1 Then
         Dim filterItem As FilterItem = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)
         Dim filterFound As FilterItem = DataManager.Instance.PCurrentFilterItemsList.First(Function(x) x.UniqueId = filterItem.UniqueId)
         DataManager.Instance.PCurrentFilterItemsList.Remove(filterFound)
         EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.RemoveFilter))
      End If
   End Sub

   Private Sub KCtxFiltersMoveUp_Click(sender As Object, e As EventArgs) Handles KCtxFiltersMoveUp.Click
      If KListBoxFilterHistory.Items.Count > 0 AndAlso KListBoxFilterHistory.SelectedIndex > -1 Then
         Dim filterItem As FilterItem = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)
         Dim filterFound As FilterItem = DataManager.Instance.PCurrentFilterItemsList.First(Function(x) x.UniqueId = filterItem.UniqueId)
         Dim iPos As Integer = DataManager.Instance.PCurrentFilterItemsList.IndexOf(filterFound)
         ' Moves the filter one place earlier by removing it and reinserting it at the lower
         ' index. For [F0, F1, F2] with F2 selected, iPos goes from 2 to 1, removal gives [F0,
         ' F1], and Insert(1) gives [F0, F2, F1]. The first filter, at iPos 0, stays put and no
         ' event is raised.
         If iPos > 0 Then
            iPos -= 1
            DataManager.Instance.PCurrentFilterItemsList.Remove(filterItem)
            DataManager.Instance.PCurrentFilterItemsList.Insert(iPos, filterItem)
            EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.OrderChanged))
         End If
      End If
   End Sub

   Private Sub KCtxFiltersMoveDown_Click(sender As Object, e As EventArgs) Handles KCtxFiltersMoveDown.Click
      If KListBoxFilterHistory.Items.Count > 0 AndAlso KListBoxFilterHistory.SelectedIndex > -1 Then
         Dim filterItem As FilterItem = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)
         Dim filterFound As FilterItem = DataManager.Instance.PCurrentFilterItemsList.First(Function(x) x.UniqueId = filterItem.UniqueId)
         Dim iPos As Integer = DataManager.Instance.PCurrentFilterItemsList.IndexOf(filterFound)
         ' Mirrors the move up, and the last filter stays put. For [F0, F1, F2] with F0 selected,
         ' iPos goes from 0 to 1, removal gives [F1, F2], and Insert(1) gives [F1, F0, F2], so
         ' inserting at the raised index after removal lands one place further on.
         If iPos < DataManager.Instance.PCurrentFilterItemsList.Count - 1 Then
            iPos += 1
            DataManager.Instance.PCurrentFilterItemsList.Remove(filterItem)
            DataManager.Instance.PCurrentFilterItemsList.Insert(iPos, filterItem)
            EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.OrderChanged))
         End If
      End If
   End Sub

   Private Sub KCtxFiltersDeleteAll_Click(sender As Object, e As EventArgs) Handles KCtxFiltersDeleteAll.Click
      ' Clears through DataManager and reports it as RemoveFilter, the same event as a single
      ' deletion.
      DataManager.Instance.ClearAllFilters()
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.RemoveFilter))
   End Sub
   Private Sub KCtxFiltersDesactivateAll_Click(sender As Object, e As EventArgs) Handles KCtxFiltersDisableAll.Click
      ' Both bulk toggles raise ActiveChanged, and the context menu shows each one only when it
      ' would change at least one filter.
      DataManager.Instance.DesactivateAllFilters()
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
   End Sub
   Private Sub KCtxFiltersActivateAll_Click(sender As Object, e As EventArgs) Handles KCtxFiltersEnableAll.Click
      DataManager.Instance.ActivateAllFilters()
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
   End Sub

   Private Sub KCtxFiltersDesactivate_Click(sender As Object, e As EventArgs) Handles KCtxFiltersDisable.Click
      If KListBoxFilterHistory.Items.Count > 0 AndAlso KListBoxFilterHistory.SelectedIndex > -1 Then
         Dim filterFound As FilterItem = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)
         ' The Active flag is set on the filter found in the current list by UniqueId. The switch
         ' image in the list is chosen only when UpdateFilterItemsList builds the entries.
         DataManager.Instance.PCurrentFilterItemsList.First(Function(x) x.UniqueId = filterFound.UniqueId).Active = False
         EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
      End If
   End Sub

   Private Sub KCtxFiltersActivate_Click(sender As Object, e As EventArgs) Handles KCtxFiltersEnable.Click
      If KListBoxFilterHistory.Items.Count > 0 AndAlso KListBoxFilterHistory.SelectedIndex > -1 Then
         Dim filterFound As FilterItem = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)
         DataManager.Instance.PCurrentFilterItemsList.First(Function(x) x.UniqueId = filterFound.UniqueId).Active = True
         EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
      End If
   End Sub

   Private Sub KListBoxFilterHistory_MouseDoubleClick(sender As Object, e As MouseEventArgs)
      ' Double-clicking the selected entry edits it, just like the Edit menu item, and the guard
      ' skips a double-click when nothing is selected.
      If KListBoxFilterHistory.Items.Count > 0 AndAlso KListBoxFilterHistory.SelectedIndex > -1 Then
         Dim filterItem As FilterItem = CType(CType(KListBoxFilterHistory.Items(KListBoxFilterHistory.SelectedIndex), KryptonListItem).Tag, FilterItem)
         EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.EditFilter, filterItem))
      End If
   End Sub

   ''' <summary>
   ''' Refills the combo box with one entry per filter set, in PFilterListSets order, and returns
   ''' the index of the set flagged Current, or -1 when none is. With sets [A, B, C] and B current,
   ''' it returns 1; if several are flagged, the last one wins. Callers assign the result to
   ''' SelectedIndex.
   ''' </summary>
   Public Function UpdateFilterSetsList() As Integer
      Dim iPos As Integer = 0
      Dim iCurrentPos As Integer = -1
      KComboBoxFiltersSet.Items.Clear()
      For Each filterSet In DataManager.Instance.PFilterListSets
         Dim kliFilterSet As New KryptonListItem(filterSet.Name)
         kliFilterSet.Tag = filterSet
         KComboBoxFiltersSet.Items.Add(kliFilterSet)
         If filterSet.Current Then iCurrentPos = iPos
         iPos += 1
      Next
      Return iCurrentPos
   End Function
   'trigger of filter changed
   Private Sub KComboBoxFiltersSet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KComboBoxFiltersSet.SelectedIndexChanged
      ' Exits while the combo has no items, such as when it has just been cleared for a refill.
      If KComboBoxFiltersSet.Items.Count = 0 Then
         Exit Sub
      End If
      Dim kliFilterSet As KryptonListItem = CType(KComboBoxFiltersSet.Items(KComboBoxFiltersSet.SelectedIndex), KryptonListItem)
      ' Keeps a single set Current by clearing all sets before flagging the chosen one. The
      ' current filter list then switches to the chosen set's List, and ActiveChanged tells
      ' listeners that the filters in effect changed.
      For Each filterSet In DataManager.Instance.PFilterListSets
         filterSet.Current = False
      Next
      Dim filterSetFound As FilterSet = CType(kliFilterSet.Tag, FilterSet)
      filterSetFound.Current = True
      DataManager.Instance.PCurrentFilterItemsList = filterSetFound.List
      EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
   End Sub

   Private Sub BtnAddFilterSet_Click(sender As Object, e As EventArgs) Handles BtnAddFilterSet.Click
      ' A cancelled or empty input does nothing. Otherwise every existing set loses Current, the
      ' new set is added last, and its List becomes the current filter list. The rebuilt combo is
      ' then set to the index of the set flagged Current, which raises SelectedIndexChanged when
      ' the index moves.
      Dim stvalue As String = KryptonInputBox.Show(LangManager.Instance.GetString("FilterSetCreateText"), LangManager.Instance.GetString("FilterSet"))
      If Not String.IsNullOrEmpty(stvalue) Then
         For Each filterSet In DataManager.Instance.PFilterListSets
            filterSet.Current = False
         Next
         Dim newFilterSet As New FilterSet(stvalue, True)
         DataManager.Instance.PFilterListSets.Add(newFilterSet)
         DataManager.Instance.PCurrentFilterItemsList = newFilterSet.List
         KComboBoxFiltersSet.SelectedIndex = UpdateFilterSetsList()
      End If
   End Sub

   Public Sub UpdateFilterItemsList()
      KListBoxFilterHistory.Items.Clear()
      For Each filterItem In DataManager.Instance.PCurrentFilterItemsList
         ' Each entry shows the filter's text, the localized name of its PredicateOperator as
         ' secondary text, and an on or off switch image taken from Active. Tag keeps the
         ' FilterItem for the handlers above.
         Dim kliFilterItem As New KryptonListItem(filterItem.ToString, LangManager.Instance.GetString(filterItem.PredicateOperator.ToString), If(filterItem.Active, My.Resources.switch2_on, My.Resources.switch2_off))
         kliFilterItem.Tag = filterItem
         KListBoxFilterHistory.Items.Add(kliFilterItem)
      Next
   End Sub

   Private Sub BtnDeleteFilterSet_Click(sender As Object, e As EventArgs) Handles BtnDeleteFilterSet.Click
      Dim kliFilterSet As KryptonListItem = CType(KComboBoxFiltersSet.SelectedItem, KryptonListItem)
      If kliFilterSet IsNot Nothing Then
         ' Asks for confirmation with the set name formatted into the localized text, and
         ' answering No leaves everything unchanged.
         If KryptonMessageBox.Show(String.Format(LangManager.Instance.GetString("FilterSetDeleteText"), CType(kliFilterSet.Tag, FilterSet).Name), LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            DataManager.Instance.PFilterListSets.Remove(CType(kliFilterSet.Tag, FilterSet))
            ' After removal, the first remaining set becomes current. When the last set was
            ' deleted, a new set named from the LayoutDefaultName string is added first, so
            ' PFilterListSets is not left empty and index 0 exists for the next steps.
            DataManager.Instance.PCurrentFilterItemsList = Nothing
            If DataManager.Instance.PFilterListSets.Count = 0 Then
               DataManager.Instance.PFilterListSets.Add(New FilterSet(LangManager.Instance.GetString("LayoutDefaultName")))
            End If
            DataManager.Instance.PFilterListSets(0).Current = True
            DataManager.Instance.PCurrentFilterItemsList = DataManager.Instance.PFilterListSets(0).List
            KComboBoxFiltersSet.SelectedIndex = UpdateFilterSetsList()
         End If
      End If
   End Sub

   ''' <summary>
   ''' Brings every control in line with DataManager: the radio buttons from the display modes, then
   ''' the filter-set combo with the current set selected, then the filter list. Selecting the set
   ''' can run KComboBoxFiltersSet_SelectedIndexChanged, which reassigns the current filter list and
   ''' raises FiltersChanged before UpdateFilterItemsList runs.
   ''' </summary>
   Friend Sub Initialize(collectType As EnumCollectionType)
      UpdateRadioBtnCollection()
      UpdateRadioBtnRelease()
      KComboBoxFiltersSet.SelectedIndex = UpdateFilterSetsList()
      UpdateFilterItemsList()
   End Sub
End Class
