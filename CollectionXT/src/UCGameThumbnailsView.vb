' A user control that shows the game collection as a grid of cover thumbnails and lets the user
' pick sorting, grouping, cover type and caption type from drop-down menus. On load it configures
' the ImageListView, fills sub-items for tiles that already exist, and builds one sort entry and
' one group entry per column. Tile size comes from the track bar or the base size, and
' GetBestThumbnailsSize widens it so each row fills the view with little space left over. Clicks,
' double-clicks, key presses and cover or caption changes are passed to EventsSingleton, and the
' choices are saved in Options.
Imports Manina.Windows.Forms

Public Class UCGameThumbnailsView

    ''' <summary>
    ''' Base tile size of 171 by 241. Because it is declared As Object, reading .Width and .Height
    ''' is late-bound and resolved at run time.
    ''' </summary>
    Dim baseThumbnailSize As Object = New Size(171, 241)

    Public Function ImageListView() As Manina.Windows.Forms.ImageListView
        Return ImageListView1
    End Function

    Public Function NoGamesLabel() As ComponentFactory.Krypton.Toolkit.KryptonLabel
        Return KLblDGVNoGames
    End Function

    Public Function TrackBar() As ComponentFactory.Krypton.Toolkit.KryptonTrackBar
        Return KryptonTrackBar1
    End Function

    ''' <summary>
    ''' Adds the Win32 extended style WS_EX_COMPOSITED, so the control and its children are painted
    ''' together with double buffering.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property

    Public Sub ImageListView_Resize()

        Me.ImageListView1.OnResize()
    End Sub

    Private Sub UCGameThumbnailsView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KryptonTrackBar1.Value = baseThumbnailSize.Width
        Me.ImageListView1.SetRenderer(New Global.ImageListView.CustomRenderers.KryptonRenderer())
        Me.ImageListView1.CacheMode = Manina.Windows.Forms.CacheMode.OnDemand
        Me.ImageListView1.CacheLimit = 200
        Me.ImageListView1.ShellIconFallback = False
        Me.ImageListView1.MultiSelect = False
        Me.ImageListView1.ScrollBars = True
        Me.ImageListView1.ThumbnailSize = GetBestThumbnailsSize(baseThumbnailSize)
        Me.ImageListView1.UseWIC = True
        Me.ImageListView1.IntegralScroll = False

        ' The default configuration must be loaded first, because the sub-item loop and the menu
        ' building both read ImageListView1.Columns.
        GameImageListViewSetup.Instance.LoadDefaultConfiguration(Me.ImageListView1, DataManager.Instance.CollectionType)
        ' Tiles added while the view was not loaded yet get their sub-items (sort and group keys) now.
        For Each item As ImageListViewItem In ImageListView1.Items
            GameImageListViewSetup.Instance.CreateSubItems(DataManager.Instance.GetIntelligentObject(item.Tag), item.SubItems, ImageListView1.Columns, DataManager.Instance.CollectionType)
        Next

        'Remplir les boutons de tri,groupe et autres..
        KCtxMenuItemsSort.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem(LangManager.Instance.GetString("DoNotSort"), AddressOf OnSortColumnClick) With {.Tag = "none"})
        KCtxMenuItemsSort.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator())
        KCtxMenuItemsGroup.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem(LangManager.Instance.GetString("DoNotGroup"), AddressOf OnGroupColumnClick) With {.Tag = "none"})
        KCtxMenuItemsGroup.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuSeparator())

        ' Menu entries are listed alphabetically by column text, and the tag column is left out.
        ' Each entry's Tag holds the column key, and OnSortColumnClick or OnGroupColumnClick turns
        ' that key back into a column index.
        For Each col In ImageListView1.Columns.OrderBy(Function(x) x.Text)
            If col.Key <> GamesColumn.ColumnTag.ToString Then
                KCtxMenuItemsSort.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem(col.Text, AddressOf OnSortColumnClick) With {.Tag = col.Key})
                KCtxMenuItemsGroup.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem(col.Text, AddressOf OnGroupColumnClick) With {.Tag = col.Key})
            End If
        Next

        KDropBtnSort.Text = LangManager.Instance.GetString("SortBy") + LangManager.Instance.GetString("DoNotSort")
        KDropBtnGroup.Text = LangManager.Instance.GetString("GroupBy") + LangManager.Instance.GetString("DoNotGroup")

        If Options.Instance.PreferredTypeCover = EnumCoverType.MainCover Then
            KctxMnuItemMainCover.Checked = True
        Else
            KCtxMnuItemAlternativeCover.Checked = True
        End If

        Select Case Options.Instance.PreferredThumbnailsSubTextType
            Case Global.ImageListView.CustomRenderers.EnumTypeSubDisplay.PlayTime
                KctxMnuItmPlayTime.Checked = True
            Case Global.ImageListView.CustomRenderers.EnumTypeSubDisplay.PriorityAndPrice
                KctxMnuItmPriorityAndPrice.Checked = True
        End Select

        ' Both orders are read from the ASC check buttons. Sort and group columns are then set to
        ' -1, which matches the "DoNotSort" and "DoNotGroup" button text set above.
        SetSortOrder()
        SetGroupOrder()

        Me.ImageListView1.SortColumn = -1
        Me.ImageListView1.GroupColumn = -1
    End Sub

    ''' <summary>
    ''' Separators are skipped because only KryptonContextMenuItem entries have a Checked state.
    ''' </summary>
    Private Sub UncheckAllKCtxItemsSort()
        For Each item As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase In KCtxMenuItemsSort.Items
            If TypeOf (item) Is ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem Then
                CType(item, ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem).Checked = False
            End If
        Next
    End Sub

    Private Sub UncheckAllKCtxItemsGroup()
        For Each item As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItemBase In KCtxMenuItemsGroup.Items
            If TypeOf (item) Is ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem Then
                CType(item, ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem).Checked = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clicking an entry that is already checked does nothing, so one entry stays checked and the
    ''' user cannot uncheck it directly. A "none" tag clears the sort column. Any other tag is
    ''' matched against column keys to find the index. If no key matches, the entry is still checked
    ''' and Sort runs, but the sort column is not changed.
    ''' </summary>
    Private Sub OnSortColumnClick(sender As Object, e As EventArgs)

        Dim clickMsg As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem = sender

        If clickMsg.Checked = False Then
            UncheckAllKCtxItemsSort()
            clickMsg.Checked = True
            If clickMsg.Tag = "none" Then
                Me.ImageListView1.SortColumn = -1
                KDropBtnSort.Text = LangManager.Instance.GetString("SortBy") + LangManager.Instance.GetString("DoNotSort")
            Else
                For index As Integer = 0 To Me.ImageListView1.Columns.Count - 1
                    If Me.ImageListView1.Columns(index).Key = clickMsg.Tag Then
                        Me.ImageListView1.SortColumn = index
                        SetSortOrder()
                        KDropBtnSort.Text = LangManager.Instance.GetString("SortBy") + Me.ImageListView1.Columns(index).Text
                        Exit For
                    End If
                Next
            End If

            ' Sort is called in both cases, so clearing the sort column also re-lays out the
            ' items.
            Me.ImageListView1.Sort()
        End If
    End Sub

    ''' <summary>
    ''' Works like OnSortColumnClick but sets GroupColumn and GroupOrder. ImageListView1.Sort is
    ''' also called here to regroup the items.
    ''' </summary>
    Private Sub OnGroupColumnClick(sender As Object, e As EventArgs)

        Dim clickMsg As ComponentFactory.Krypton.Toolkit.KryptonContextMenuItem = sender

        If clickMsg.Checked = False Then
            UncheckAllKCtxItemsGroup()
            clickMsg.Checked = True
            If clickMsg.Tag = "none" Then
                Me.ImageListView1.GroupColumn = -1
                KDropBtnGroup.Text = LangManager.Instance.GetString("GroupBy") + LangManager.Instance.GetString("DoNotGroup")
            Else
                For index As Integer = 0 To Me.ImageListView1.Columns.Count - 1
                    If Me.ImageListView1.Columns(index).Key = clickMsg.Tag Then
                        Me.ImageListView1.GroupColumn = index
                        SetGroupOrder()
                        KDropBtnGroup.Text = LangManager.Instance.GetString("GroupBy") + Me.ImageListView1.Columns(index).Text
                        Exit For
                    End If
                Next
            End If

            Me.ImageListView1.Sort()
        End If
    End Sub

    ''' <summary>
    ''' Worked example with a 171x241 input, a client width of 1000 and a 17-pixel scroll bar. The
    ''' padded width is 171+8+2+2=183, so 983\183 gives 5 tiles per row and leaves 68 pixels. 68\5
    ''' adds 13 pixels per tile, so the new width is 183+13-12=184. Scaling the height to match
    ''' gives 241*184/171 = 259.3, which rounds to a 184x259 tile.
    ''' </summary>
    Public Function GetBestThumbnailsSize(ByVal ThumbnailSize As Size) As Size
        'Calculer la taille maximum des thumbnails..
        Dim sizeSpacing = New Size(2, 4)
        Dim baseSizeWithSpacing = ThumbnailSize + New Size(8, 8) + sizeSpacing + sizeSpacing
        ' With no items there is nothing to lay out, so the size is returned unchanged.
        If Me.ImageListView().Items.Count = 0 Then
            Return ThumbnailSize
        End If
        Dim itemsPerRow As Integer = (Me.ImageListView.ClientRectangle.Size.Width - Me.ImageListView.VScrollBar.Width) \ baseSizeWithSpacing.Width
        ' A view narrower than one padded tile gives zero per row. Returning early here also
        ' prevents the division by itemsPerRow below.
        If itemsPerRow = 0 Then
            Return ThumbnailSize
        End If
        Dim nbRestingSpace As Double = Me.ImageListView.ClientRectangle.Size.Width - Me.ImageListView.VScrollBar.Width - (itemsPerRow * baseSizeWithSpacing.Width)
        If nbRestingSpace > 0 Then
            'pixel par images x images suplementaires + size + 8 + 2 + 2
            Dim iAddedWidth = nbRestingSpace \ itemsPerRow
            ' Takes the padding back out: 8 plus the two 2-pixel spacings that were added to the
            ' width.
            Dim newWidth As Long = baseSizeWithSpacing.Width + iAddedWidth - 8 - 2 - 2
            Dim newSize = ResizePicture(ThumbnailSize.Width, ThumbnailSize.Height, newWidth, 0)
            Return New Size(newSize.Item1, newSize.Item2)
        End If
        Return ThumbnailSize
    End Function

    ''' <summary>
    ''' Scales proportionally when exactly one target side is non-zero. If both are zero or both are
    ''' non-zero, they are returned as given. The Double quotient is rounded when assigned to
    ''' Integer. A zero source side makes it infinite or NaN, and that conversion then throws
    ''' OverflowException.
    ''' </summary>
    Public Shared Function ResizePicture(currentWidth As Integer, currentHeight As Integer, FinalWidth As Integer, FinalHeight As Integer) As Tuple(Of Integer, Integer)
        Dim mwidth As Integer
        Dim mheight As Integer
        If FinalHeight = 0 AndAlso FinalWidth <> 0 Then
            mwidth = FinalWidth
            mheight = ((currentHeight * mwidth) / currentWidth)
        ElseIf FinalHeight <> 0 AndAlso FinalWidth = 0 Then
            mheight = FinalHeight
            mwidth = ((currentWidth * mheight) / currentHeight)
        Else
            mwidth = FinalWidth
            mheight = FinalHeight
        End If
        Return New Tuple(Of Integer, Integer)(mwidth, mheight)
    End Function

    Private Sub KryptonTrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KryptonTrackBar1.ValueChanged
        ' Passes the track-bar value as the target width and 0 as the height to the renderer's
        ' ResizePicture, then fits the result to the row width.
        Dim newSize As Tuple(Of Integer, Integer) = Global.ImageListView.CustomRenderers.KryptonRenderer.ResizePicture(baseThumbnailSize.Width, baseThumbnailSize.Height, KryptonTrackBar1.Value, 0)
        ImageListView1.ThumbnailSize = GetBestThumbnailsSize(New Size(newSize.Item1, newSize.Item2))
    End Sub

    Private Sub ImageListView1_ItemClick(ByVal sender As Object, ByVal e As Manina.Windows.Forms.ItemClickEventArgs) Handles ImageListView1.ItemClick
        EventsSingleton.Instance.GamesImageListViewItemClick(sender, e)
    End Sub

    Private Sub ImageListView1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImageListView1.Resize
        ' Centres the "no games" label inside the list view. The view's Y offset is added because
        ' the label is placed in this control's coordinates.
        KLblDGVNoGames.Location = New System.Drawing.Point((Me.ImageListView1.Width - Me.KLblDGVNoGames.Width) / 2, ((Me.ImageListView1.Height - Me.KLblDGVNoGames.Height) / 2) + Me.ImageListView1.Location.Y)
        ' Recomputes the tile size from baseThumbnailSize, not from the track-bar value.
        ImageListView1.ThumbnailSize = GetBestThumbnailsSize(baseThumbnailSize)
    End Sub

    Private Sub ImageListView1_MouseUp(sender As Object, e As MouseEventArgs) Handles ImageListView1.MouseUp
    End Sub

    Private Sub ImageListView1_ItemDoubleClick(sender As Object, e As ItemClickEventArgs) Handles ImageListView1.ItemDoubleClick
        EventsSingleton.Instance.ImageListViewDoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Selects only the first item in enumeration order. With no items, the selection is simply
    ''' cleared.
    ''' </summary>
    Friend Sub SelectFirstGame()
        ImageListView1.ClearSelection()
        For Each item In ImageListView1.Items
            item.Selected = True
            Exit For
        Next
    End Sub

    ''' <summary>
    ''' Next(1, Count+1) gives a 1-based position from 1 to Count. It is matched against a 1-based
    ''' counter, and EnsureVisible takes the 0-based index. With no items the loop never runs and -1
    ''' is returned. The return value is the selected item's Tag, converted to Integer.
    ''' </summary>
    Friend Function SelectedRandomGame() As Integer
        Dim result As Integer = -1
        ImageListView1.ClearSelection()
        ' A new Random is created on each call and seeded from the system clock.
        Dim rng = New Random()
        Dim Index As Integer = rng.Next(1, ImageListView1.Items.Count + 1)
        Dim currentIndex As Integer = 0
        For Each item In ImageListView1.Items
            currentIndex = currentIndex + 1
            If currentIndex = Index Then
                item.Selected = True
                ImageListView1.EnsureVisible(currentIndex - 1)
                result = item.Tag
                Logging.Instance.Log("UCGameThumbnailsView Random Game : " & DataManager.Instance.GetGame(item.Tag).Name, log4net.Core.Level.Debug, Nothing)
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Tag.Equals(id) compares boxed values, so it matches only when Tag holds an Integer equal to
    ''' id. If nothing matches, the selection is left empty.
    ''' </summary>
    Friend Sub SelectFromIdGame(ByVal id As Integer)
        Dim index As Integer = 0
        ImageListView1.ClearSelection()
        For Each item In ImageListView1.Items
            index = index + 1
            If item.Tag.Equals(id) Then
                item.Selected = True
                ImageListView1.EnsureVisible(index - 1)
                Exit For
            End If
        Next
    End Sub

    Private Sub ImageListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ImageListView1.KeyDown
        EventsSingleton.Instance.GridKeyDown(sender, e)
    End Sub

    Private Sub KryptonButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton3.Click
        ' Steps down by 10 only above 10, so the lowest value this button can reach is 1 (from
        ' 11).
        If Me.KryptonTrackBar1.Value > 10 Then
            Me.KryptonTrackBar1.Value -= 10
        End If
    End Sub

    Private Sub KryptonButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton2.Click
        ' Steps up by 10 only below 491, so the highest value this button can reach is 500 (from
        ' 490).
        If Me.KryptonTrackBar1.Value < 491 Then
            Me.KryptonTrackBar1.Value += 10
        End If
    End Sub

    ''' <summary>
    ''' The ASC/DESC choice changed, so the order is read again and the items are re-sorted straight
    ''' away.
    ''' </summary>
    Private Sub KryptonCheckSetSort_CheckedButtonChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckSetSort.CheckedButtonChanged
        SetSortOrder()
        ImageListView1.Sort()
    End Sub

    Private Sub SetSortOrder()
        If KCheckBtnSortASC.Checked Then
            ImageListView1.SortOrder = Manina.Windows.Forms.SortOrder.Ascending
        Else
            ImageListView1.SortOrder = Manina.Windows.Forms.SortOrder.Descending
        End If
    End Sub

    Private Sub SetGroupOrder()
        If KCheckBtnGroupAsc.Checked Then
            ImageListView1.GroupOrder = Manina.Windows.Forms.SortOrder.Ascending
        Else
            ImageListView1.GroupOrder = Manina.Windows.Forms.SortOrder.Descending
        End If
    End Sub

    ''' <summary>
    ''' Same as the sort handler, but for the group order.
    ''' </summary>
    Private Sub KryptonCheckSetGroup_CheckedButtonChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonCheckSetGroup.CheckedButtonChanged
        SetGroupOrder()
        ImageListView1.Sort()
    End Sub

    ''' <summary>
    ''' The main and alternative cover entries act as a pair: choosing one saves it in Options and
    ''' unchecks the other before listeners are notified.
    ''' </summary>
    Private Sub KctxMnuItemMainCover_Click(sender As Object, e As EventArgs) Handles KctxMnuItemMainCover.Click
        Options.Instance.PreferredTypeCover = EnumCoverType.MainCover
        KCtxMnuItemAlternativeCover.Checked = False
        EventsSingleton.Instance.ImageListViewTypeCoverChanged(sender, New TypeCoverEventArgs(EnumCoverType.MainCover))
    End Sub

    Private Sub KCtxMnuItemAlternativeCover_Click(sender As Object, e As EventArgs) Handles KCtxMnuItemAlternativeCover.Click
        Options.Instance.PreferredTypeCover = EnumCoverType.AlternativeCover
        KctxMnuItemMainCover.Checked = False
        EventsSingleton.Instance.ImageListViewTypeCoverChanged(sender, New TypeCoverEventArgs(EnumCoverType.AlternativeCover))
    End Sub


    ''' <summary>
    ''' Changing the caption type raises the cover-changed event with the current cover type.
    ''' Listeners use that same event to redraw the thumbnails.
    ''' </summary>
    Private Sub KctxMnuItmPlayTime_Click(sender As Object, e As EventArgs) Handles KctxMnuItmPlayTime.Click
        Options.Instance.PreferredThumbnailsSubTextType = Global.ImageListView.CustomRenderers.EnumTypeSubDisplay.PlayTime
        KctxMnuItmPriorityAndPrice.Checked = False
        EventsSingleton.Instance.ImageListViewTypeCoverChanged(sender, New TypeCoverEventArgs(Options.Instance.PreferredTypeCover))
    End Sub

    ''' <summary>
    ''' Works like the play-time handler: saves the choice, unchecks the other entry and raises the
    ''' same event.
    ''' </summary>
    Private Sub KctxMnuItmPriorityAndPrice_Click(sender As Object, e As EventArgs) Handles KctxMnuItmPriorityAndPrice.Click
        Options.Instance.PreferredThumbnailsSubTextType = Global.ImageListView.CustomRenderers.EnumTypeSubDisplay.PriorityAndPrice
        KctxMnuItmPlayTime.Checked = False
        EventsSingleton.Instance.ImageListViewTypeCoverChanged(sender, New TypeCoverEventArgs(Options.Instance.PreferredTypeCover))
    End Sub

End Class
