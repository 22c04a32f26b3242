' Provides the game navigation panel: a combo box that picks how games are grouped, a tree view
' whose icons come from an image list built here, and a context menu that turns a right-clicked
' tree node into predefined filters. Initialize fills the combo and selects the stored navigation
' mode, and each selection change is raised through EventsSingleton. CheckAndUpdateImagelist
' rebuilds the image list and the key-to-index dictionary when the data grows. A right-click
' stores the node in a shared field, which the filter command then reads to decode its tag.
Imports ComponentFactory.Krypton.Toolkit

Public Class UCGameNavigation

    ''' <summary>
    ''' Maps keys such as "pla_3" or "sto_7" to the index of the matching image in
    ''' ImageListTreeview; refilled on every image list rebuild.
    ''' </summary>
    Friend objectAndImageListDictionnary As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Node last right-clicked, read by the create-filter command. A left-click that changes the
    ''' selection resets it to Nothing, so the command then does nothing.
    ''' </summary>
    Private node As TreeNode

    Private Sub UCGameNavigation_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Only the Game collection type is handled; any other value leaves the combo untouched.
    ''' </summary>
    Public Sub Initialize(collectype As EnumCollectionType)


        Select Case collectype
            Case EnumCollectionType.Game
                Dim kListItems As New List(Of KryptonListItem)
                Dim KryptonListItem As KryptonListItem

                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByTitle"), .Tag = GamesNavigation.ByTitle}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByPlatform"), .Tag = GamesNavigation.ByPlatform}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByReleaseYear"), .Tag = GamesNavigation.ByReleaseYear}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByPurchaseYear"), .Tag = GamesNavigation.ByPurchaseYear}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByStatus"), .Tag = GamesNavigation.ByStatus}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByStore"), .Tag = GamesNavigation.ByStore}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByTag"), .Tag = GamesNavigation.ByTag}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByGenre"), .Tag = GamesNavigation.ByGenre}
                kListItems.Add(KryptonListItem)
                KryptonListItem = New KryptonListItem() With {.ShortText = LangManager.Instance.GetString("ByESD"), .Tag = GamesNavigation.ByESD}
                kListItems.Add(KryptonListItem)

                ' Sort the navigation items by their text
                kListItems.Sort(Function(x As KryptonListItem, y As KryptonListItem) x.ShortText.CompareTo(y.ShortText))

                KryptonComboBoxNav.Items.Clear()
                KryptonComboBoxNav.Items.AddRange(kListItems.ToArray())

                ' Setting SelectedItem raises SelectedIndexChanged, so the stored navigation mode
                ' is also broadcast as a GamesNavigationChanged event. If no tag matches, nothing
                ' is selected.
                For Each igamenav As KryptonListItem In KryptonComboBoxNav.Items
                    If igamenav.Tag = DataManager.Instance._gamesNavigation Then
                        KryptonComboBoxNav.SelectedItem = igamenav
                        Exit For
                    End If
                Next

        End Select

    End Sub


    ''' <summary>
    ''' Image order is fixed: six shared images at indexes 0 to 5, then platforms, stores, statuses,
    ''' tags and ESD values. Counter tracks the index of each added image. For example, with two
    ''' platforms they get 6 and 7, and the first store gets 8.
    ''' </summary>
    Private Sub TreeviewLoadImageList()
        Dim Counter As Integer = 6
        ' Clearing both collections together keeps every dictionary value equal to the position of
        ' its image in the list.
        objectAndImageListDictionnary.Clear()
        ImageListTreeview.Images.Clear()

        ' Add some images for some filters
        ImageListTreeview.Images.Add(My.Resources.cd)
        ImageListTreeview.Images.Add(My.Resources.unknown_16)
        ImageListTreeview.Images.Add(My.Resources.keyboard_key)
        ImageListTreeview.Images.Add(My.Resources.calendar_52_16)
        ImageListTreeview.Images.Add(My.Resources.folder_closed)
        ImageListTreeview.Images.Add(My.Resources.masks_16)

        For Each iplatform As Platform In DataManager.Instance.PPlatformList
            If iplatform.Image Is Nothing Then
                ImageListTreeview.Images.Add(My.Resources.empty_16)
            Else
                ImageListTreeview.Images.Add(iplatform.Image)
            End If
            ' Add the platform to the dictionary
            objectAndImageListDictionnary.Add("pla_" & iplatform.Id.ToString(), Counter)
            Counter += 1
        Next
        For Each istore As Store In DataManager.Instance.PStoreList
            If istore.Image Is Nothing Then
                ImageListTreeview.Images.Add(My.Resources.store_16)
            Else
                ImageListTreeview.Images.Add(istore.Image)
            End If
            ' Add the store to the dictionary
            objectAndImageListDictionnary.Add("sto_" & istore.Id.ToString(), Counter)
            Counter += 1
        Next
        For Each Resultstatus As String In System.Enum.GetValues(GetType(EnumGameStatus))
            ' Convert to EnumGameStatus
            ImageListTreeview.Images.Add(DataManager.Instance.GetGameStatusImage(Resultstatus))
            ' Add the status to the dictionary
            objectAndImageListDictionnary.Add("sta_" & CInt(Resultstatus).ToString(), Counter)
            Counter += 1
        Next

        ' Tag images come from DataManager per tag. The key uses the tag Id, matching the numeric
        ' part that the filter command parses from "tag_" node tags.
        For Each item In DataManager.Instance.PTagsList
            ImageListTreeview.Images.Add(DataManager.Instance.GetGameTagImage(item))
            ' Add the tag to the dictionary
            objectAndImageListDictionnary.Add("tag_" & item.Id.ToString(), Counter)
            Counter += 1
        Next

        ' Every ESD enum value gets an image, keyed by its integer value.
        For Each Resultesd As ESD In System.Enum.GetValues(GetType(ESD))
            ImageListTreeview.Images.Add(DataManager.Instance.GetESDImage(Resultesd))
            ' Add the ESD to the dictionary
            objectAndImageListDictionnary.Add("esd_" & Convert.ToInt32(Resultesd).ToString(), Counter)
            Counter += 1
        Next


    End Sub

    Public Sub CheckAndUpdateImagelist()
        ' Counts what TreeviewLoadImageList adds after its six fixed images. On a first call the
        ' list is empty, so the list is always loaded. A shrinking collection never triggers a
        ' reload.
        Dim imageCount = DataManager.Instance.PPlatformList.Count + DataManager.Instance.PStoreList.Count + [Enum].GetValues(GetType(EnumGameStatus)).Length + DataManager.Instance.PTagsList.Count + [Enum].GetValues(GetType(ESD)).Length
        ' The six fixed images are subtracted before comparing. For example, with 20 images in the
        ' list (14 dynamic) and a current total of 15, the list is rebuilt; with a total of 14 or
        ' less, it is kept.
        If imageCount > (ImageListTreeview.Images.Count - 6) Then
            ' Probably a renewal
            TreeviewLoadImageList()
        End If
    End Sub

    ''' <summary>
    ''' Raises the navigation event with the GamesNavigation stored in the selected item's Tag. A
    ''' SelectedItem of Nothing would fail at the cast.
    ''' </summary>
    Private Sub KryptonComboBoxNav_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KryptonComboBoxNav.SelectedIndexChanged
        EventsSingleton.Instance.GamesNavigationChanged(sender, New GamesNavigationEventArgs(CType(CType(KryptonComboBoxNav.SelectedItem, KryptonListItem).Tag, GamesNavigation)))
    End Sub

    Private Sub KryptonComboBoxNav_Resize(sender As Object, e As EventArgs) Handles KryptonComboBoxNav.Resize
        ' Keeps the drop-down list as wide as the combo box itself.
        KryptonComboBoxNav.DropDownWidth = KryptonComboBoxNav.Width
    End Sub

    ''' <summary>
    ''' Reads the current mode without raising an event. It needs a selected item, which Initialize
    ''' sets when the stored mode matches one of the items.
    ''' </summary>
    Public Function GetSelectedNavigation() As GamesNavigationEventArgs
        Return New GamesNavigationEventArgs(DirectCast(CType(KryptonComboBoxNav.SelectedItem, KryptonListItem).Tag, GamesNavigation))
    End Function

    Private Sub KryptonTreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles KryptonTreeView1.NodeMouseClick

        ' Clicking the node that is already selected raises no event, so the game list is not
        ' reloaded for a repeat click.
        If e.Node.Equals(KryptonTreeView1.SelectedNode) = False Then
            If e.Button = MouseButtons.Left Then
                KryptonTreeView1.SelectedNode = e.Node
                node = Nothing
                EventsSingleton.Instance.GamesTreeViewNodeMouseClick(sender, e)
            End If
        End If

        ' A right-click does not change the tree selection. It only remembers the node for the
        ' context menu, shown at the tree view.
        If e.Button = MouseButtons.Right Then
            node = e.Node
            KContextMenuTreeview.Show(KryptonTreeView1)
        End If
    End Sub

    ''' <summary>
    ''' Node tags are read as a three-letter prefix, a separator at index 3 and a value from index 4
    ''' on, e.g. "pla_12" gives platform 12. A tag shorter than three characters would make
    ''' Substring throw. An unknown prefix adds no filter.
    ''' </summary>
    Private Sub KCtxTreeViewCreateFilter_Click(sender As Object, e As EventArgs) Handles KCtxTreeViewCreateFilter.Click
        If Not node Is Nothing Then
            If node.Tag.ToString.Substring(0, 3) = "pla" Then
                ' The platform filter is added only if the Id still resolves to a platform. The
                ' platform name is passed as the filter's display value.
                Dim platform As Platform = DataManager.Instance.GetPlatform(CInt(node.Tag.ToString.Substring(4)))
                If Not platform Is Nothing Then
                    Dim fi As FilterItem = New FilterItem("IdPlatform", Filters.ComparisonOperator.Equals, platform.Id, Filters.EnumPredicateOperator.AND, False, True, False, platform.Name)
                    EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fi))
                End If
            ElseIf node.Tag.ToString.Substring(0, 3) = "rel" Then
                ' The value after "rel_" must convert to a year. A year Y gives an inclusive range
                ' from Y-01-01 to Y-12-31, built as two AND-combined filters.
                Dim relyear As String = node.Tag.ToString.Substring(4)
                Dim start As Date = New Date(relyear, 1, 1)
                Dim fistart As FilterItem = New FilterItem("ReleaseDate", Filters.ComparisonOperator.GreaterThanOrEqual, start, Filters.EnumPredicateOperator.AND, False, True, False, start)
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fistart))
                Dim fiend As FilterItem = New FilterItem("ReleaseDate", Filters.ComparisonOperator.LessThanOrEqual, New Date(relyear, 12, 31), Filters.EnumPredicateOperator.AND, False, True, False, New Date(relyear, 12, 31))
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fiend))
                ' After both filters are added, the start filter is switched active and an
                ' ActiveChanged event is raised so listeners apply the change.
                fistart.Active = True
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
            ElseIf node.Tag.ToString.Substring(0, 3) = "pur" Then
                ' Same two-bound year range as the release case, applied to PurchaseDate instead.
                Dim puryear As String = node.Tag.ToString.Substring(4)
                Dim start As Date = New Date(puryear, 1, 1)
                Dim fistart As FilterItem = New FilterItem("PurchaseDate", Filters.ComparisonOperator.GreaterThanOrEqual, start, Filters.EnumPredicateOperator.AND, False, True, False, start)
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fistart))
                Dim fiend As FilterItem = New FilterItem("PurchaseDate", Filters.ComparisonOperator.LessThanOrEqual, New Date(puryear, 12, 31), Filters.EnumPredicateOperator.AND, False, True, False, New Date(puryear, 12, 31))
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fiend))
                fistart.Active = True
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.ActiveChanged))
            ElseIf node.Tag.ToString.Substring(0, 3) = "sto" Then
                ' Unlike the platform case, the store lookup receives the raw substring rather
                ' than an integer.
                Dim store As Store = DataManager.Instance.GetStore(node.Tag.ToString.Substring(4))
                If Not store Is Nothing Then
                    Dim fi As FilterItem = New FilterItem("IdStore", Filters.ComparisonOperator.Equals, store.Id, Filters.EnumPredicateOperator.AND, False, True, False, store.Name)
                    EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fi))
                End If
            ElseIf node.Tag.ToString.Substring(0, 3) = "sta" Then
                ' The status value is the enum's integer. Its enum name is used as the language
                ' key for the filter's display text.
                Dim id As Integer = CInt(node.Tag.ToString.Substring(4))
                Dim fi As FilterItem = New FilterItem("Status", Filters.ComparisonOperator.Equals, id, Filters.EnumPredicateOperator.AND, False, True, False, LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), id)))
                EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fi))
            ElseIf node.Tag.ToString.Substring(0, 3) = "tag" Then
                Dim tag As Tag = DataManager.Instance.GetTag(CInt(node.Tag.ToString.Substring(4)))
                If Not tag Is Nothing Then
                    ' Tags use ContainsEx rather than Equals, since a game holds a collection of
                    ' tag ids.
                    Dim fi As FilterItem = New FilterItem("Tags", Filters.ComparisonOperator.ContainsEx, tag.Id, Filters.EnumPredicateOperator.AND, False, True, False, tag.Name)
                    EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fi))
                End If
            ElseIf node.Tag.ToString.Substring(0, 3) = "gen" Then
                ' Genres are looked up by the raw substring. The filter shows the genre Title
                ' rather than a Name.
                Dim genre As Genre = DataManager.Instance.GetGenre(node.Tag.ToString.Substring(4))
                If Not genre Is Nothing Then
                    Dim fi As FilterItem = New FilterItem("Genres", Filters.ComparisonOperator.Equals, genre.Id, Filters.EnumPredicateOperator.AND, False, True, False, genre.Title)
                    EventsSingleton.Instance.FiltersChanged(sender, New GamesFiltersChangedEventArgs(GamesFiltersChangedEventArgs.FiltersEvent.AddPredefinedFilter, fi))
                End If
            End If
        End If
    End Sub
End Class
