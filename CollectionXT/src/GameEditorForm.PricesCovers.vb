' Handles the price and picture parts of the game editor: decimal-key handling for two price
' boxes, a price history grid edited through a dialog, the IGDB link, and three image slots (front
' cover, platform-dependent cover, backdrop). Every edit goes to localGame, and the grid is
' rebuilt from localGame.PriceHistory after each add, edit or delete. Each grid row keeps its
' PriceHistory object in Tag. One cover context menu serves all three picture boxes: a right-click
' writes a slot constant into the Tag of each menu item before the menu is shown, and the Opening,
' Paste, Clear and Copy handlers branch on that Tag. Stored image bytes are either the original
' file or a PNG encoding, while each picture box shows a copy resized to its own size.
Imports System.ComponentModel
Imports CollectionXT.Parsers
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit

Partial Public Class GameEditorForm
    Inherits KryptonForm

    'Nombre Kdecimalbox
    Private Sub KNumericUpDownPurchasePrice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KNumericUpDownPurchasePrice.KeyPress
        If e.KeyChar.Equals("."c) OrElse e.KeyChar.Equals(","c) Then
            ' Either '.' or ',' is turned into the first character of the current culture's
            ' decimal separator, so both keys type the separator the box expects. For example, on
            ' a culture that uses ',' a typed '.' becomes ','.
            e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToCharArray()(0)
        End If
    End Sub
    ''' <summary>
    ''' Applies the same separator rule to the lowest price box, so '.' and ',' both type the
    ''' current culture's decimal separator there too.
    ''' </summary>
    Private Sub KNumericUpDownLowestPrice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KNumericUpDownLowestPrice.KeyPress
        If e.KeyChar.Equals("."c) OrElse e.KeyChar.Equals(","c) Then
            e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToCharArray()(0)
        End If
    End Sub


#Region "PriceHistory"

    ''' <summary>
    ''' Clears the grid and refills it in the list order of localGame.PriceHistory. Rows are
    ''' collected first and added with one AddRange call. The date is shown in short date form, and
    ''' the store column shows the name that DataManager returns for IdStore. Each row's Tag holds
    ''' its PriceHistory entry, which the edit and delete handlers read back.
    ''' </summary>
    Private Sub LoadPriceHistory()
        KDGWPriceHistory.Rows.Clear()
        Dim prRow As DataGridViewRow
        Dim prRowList As New List(Of DataGridViewRow)
        For Each Ph As PriceHistory In localGame.PriceHistory
            prRow = New DataGridViewRow
            prRow.CreateCells(KDGWPriceHistory, Ph.HistoryDate.ToShortDateString, Ph.HistoryPrice, DataManager.Instance.GetStoreName(Ph.IdStore), Ph.URL)
            prRow.Tag = Ph
            prRowList.Add(prRow)
        Next
        KDGWPriceHistory.Rows.AddRange(prRowList.ToArray())
        ' Selecting the first row lets the SelectionChanged handler enable edit and delete. With
        ' no rows there is nothing to select, so both buttons are set back to Container here
        ' directly.
        If KDGWPriceHistory.Rows.Count > 0 Then
            KDGWPriceHistory.Rows(0).Selected = True
        Else
            BtnSpecEditPH.Enabled = ButtonEnabled.Container
            BtnSpecDeletePH.Enabled = ButtonEnabled.Container
        End If
    End Sub

    Private Sub BtnSpecAddPH_Click(sender As Object, e As EventArgs) Handles BtnSpecAddPH.Click
        ' The new entry is prefilled with the game's Id. It is added to localGame only when the
        ' dialog returns OK, and the dialog is disposed in either case.
        Dim PriceHistoryEditForm As PriceHistoryEditorForm = New PriceHistoryEditorForm(EditAddType.ADD, New PriceHistory With {.IdGame = localGame.Id})
        PriceHistoryEditForm.ShowDialog()
        If PriceHistoryEditForm.DialogResult = DialogResult.OK Then
            localGame.PriceHistory.Add(PriceHistoryEditForm.GetPriceHistory)
            LoadPriceHistory()
        End If
        PriceHistoryEditForm.Dispose()
    End Sub
    Private Sub BtnSpecEditPH_Click(sender As Object, e As EventArgs) Handles BtnSpecEditPH.Click
        EditPH()
    End Sub
    Private Sub BtnSpecDeletePH_Click(sender As Object, e As EventArgs) Handles BtnSpecDeletePH.Click
        If KDGWPriceHistory.SelectedRows.Count > 0 Then
            Try
                ' The entry is matched by Id, not by reference. Single throws when no entry, or
                ' more than one entry, has that Id. In that case the Catch shows the message and
                ' the list is left as it was.
                Dim p As PriceHistory = localGame.PriceHistory.Single(Function(x) x.Id = CType(KDGWPriceHistory.SelectedRows(0).Tag, PriceHistory).Id)
                localGame.PriceHistory.Remove(p)
                LoadPriceHistory()
            Catch ex As Exception
                KryptonMessageBox.Show(LangManager.Instance.GetString("UnexpectedError") & " : " & ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    Private Sub KDGWPriceHistory_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles KDGWPriceHistory.CellDoubleClick
        EditPH()
    End Sub
    ''' <summary>
    ''' Called by both the edit button and a cell double-click. The dialog receives the Tag object
    ''' of the first selected row.
    ''' </summary>
    Private Sub EditPH()
        If KDGWPriceHistory.SelectedRows.Count > 0 Then
            Dim PriceHistoryEditForm As PriceHistoryEditorForm = New PriceHistoryEditorForm(EditAddType.EDIT, CType(KDGWPriceHistory.SelectedRows(0).Tag, PriceHistory))
            PriceHistoryEditForm.ShowDialog()
            If PriceHistoryEditForm.DialogResult = DialogResult.OK Then
                ' The entry returned by the dialog is flagged as changed before it is put back
                ' into the list.
                PriceHistoryEditForm.GetPriceHistory.isChanged = True
                ' The entry is found by Id and replaced at its index, so the price history keeps
                ' its order. If IndexOf returns -1, nothing is replaced and the grid is not
                ' reloaded.
                Dim p As PriceHistory = localGame.PriceHistory.Single(Function(x) x.Id = PriceHistoryEditForm.GetPriceHistory.Id)
                Dim pindex As Integer = localGame.PriceHistory.IndexOf(p)
                If pindex <> -1 Then
                    localGame.PriceHistory(pindex) = PriceHistoryEditForm.GetPriceHistory
                    LoadPriceHistory()
                End If
            End If
            PriceHistoryEditForm.Dispose()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Edit and delete are enabled only while at least one row is selected. Otherwise they fall
    ''' back to Container.
    ''' </summary>
    Private Sub KDGWPriceHistory_SelectionChanged(sender As Object, e As EventArgs) Handles KDGWPriceHistory.SelectionChanged
        If KDGWPriceHistory.SelectedRows.Count > 0 Then
            BtnSpecEditPH.Enabled = ButtonEnabled.True
            BtnSpecDeletePH.Enabled = ButtonEnabled.True
        Else
            BtnSpecEditPH.Enabled = ButtonEnabled.Container
            BtnSpecDeletePH.Enabled = ButtonEnabled.Container
        End If
    End Sub

    Private Sub KLinkSeeGameIGDB_LinkClicked(sender As Object, e As EventArgs) Handles KLinkSeeGameIGDB.LinkClicked
        ' Opens the URL that localGame builds for the IGDB provider through Process.Start.
        System.Diagnostics.Process.Start(localGame.ProvideUrl(Providers.GameProviders.IGDB))
    End Sub

    ''' <summary>
    ''' Clears both the IGDB id and the URL, then disables the link and this button so neither can
    ''' be used until the link is set again.
    ''' </summary>
    Private Sub RemoveIGDBLink_Click(sender As Object, e As EventArgs) Handles RemoveIGDBLink.Click
        localGame.IdIGDB = ""
        localGame.UrlIGDB = ""
        RemoveIGDBLink.Enabled = False
        KLinkSeeGameIGDB.Enabled = False
    End Sub

#Region "Covers & Backdrop"

    ''' <summary>
    ''' Right-click tags all three menu items with MAINCOVER and shows the shared menu. Left-click
    ''' loads a file, and its bytes are stored only after Image.FromStream has decoded them, so a
    ''' file that is not an image shows an error and keeps the previous cover. Only the resized copy
    ''' is kept for display, which lets the decoded full image be disposed when its Using block
    ''' ends.
    ''' </summary>
    Private Sub KPictureBoxFrontCover_MouseClick(sender As Object, e As MouseEventArgs) Handles KPictureBoxFrontCover.MouseClick
        If e.Button = MouseButtons.Right Then
            KCtxMenuCoverPaste.Tag = MAINCOVER
            KCtxMenuCoverClear.Tag = MAINCOVER
            KCtxMenuCoverCopy.Tag = MAINCOVER
            KCtxMenuCover.Show(KPictureBoxFrontCover)
        ElseIf e.Button = MouseButtons.Left Then
            Dim openFileDialogCoverPicture As New OpenFileDialog()
            If openFileDialogCoverPicture.ShowDialog() = DialogResult.OK Then
                Dim fileBytes As Byte() = System.IO.File.ReadAllBytes(openFileDialogCoverPicture.FileName)

                Try
                    Using ms As New IO.MemoryStream(fileBytes)
                        Using fullImg As Drawing.Image = Drawing.Image.FromStream(ms)
                            KPictureBoxFrontCover.Image = PublicFcts.GetResizedImage(CType(fullImg, Bitmap), KPictureBoxFrontCover.Width, KPictureBoxFrontCover.Height)
                        End Using
                    End Using
                    localGame.CoverPicture = fileBytes
                Catch ex As Exception
                    KryptonMessageBox.Show(LangManager.Instance.GetString("UnexpectedError") & " : " & ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the front cover handler, using the PLATFORMDEPENDANTCOVER tag, the
    ''' platform-dependent picture box and CoverPicturePfDependent.
    ''' </summary>
    Private Sub KPictBoxPlatformdep_MouseClick(sender As Object, e As MouseEventArgs) Handles KPictureBoxPfDep.MouseClick
        If e.Button = MouseButtons.Right Then
            KCtxMenuCoverPaste.Tag = PLATFORMDEPENDANTCOVER
            KCtxMenuCoverClear.Tag = PLATFORMDEPENDANTCOVER
            KCtxMenuCoverCopy.Tag = PLATFORMDEPENDANTCOVER
            KCtxMenuCover.Show(KPictureBoxPfDep)
        ElseIf e.Button = MouseButtons.Left Then
            Dim openFileDialogCoverPicture As New OpenFileDialog()
            If openFileDialogCoverPicture.ShowDialog() = DialogResult.OK Then
                Dim fileBytes As Byte() = System.IO.File.ReadAllBytes(openFileDialogCoverPicture.FileName)

                Try
                    Using ms As New IO.MemoryStream(fileBytes)
                        Using fullImg As Drawing.Image = Drawing.Image.FromStream(ms)
                            KPictureBoxPfDep.Image = PublicFcts.GetResizedImage(CType(fullImg, Bitmap), KPictureBoxPfDep.Width, KPictureBoxPfDep.Height)
                        End Using
                    End Using
                    localGame.CoverPicturePfDependent = fileBytes
                Catch ex As Exception
                    KryptonMessageBox.Show(LangManager.Instance.GetString("UnexpectedError") & " : " & ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Paste is enabled only when the clipboard holds an image. Clear and Copy are enabled only
    ''' when the tagged picture box is showing an image. Only Clear's Tag is checked, because every
    ''' right-click handler sets the same value on all three items.
    ''' </summary>
    Private Sub KCtxMenuCover_Opening(sender As Object, e As CancelEventArgs) Handles KCtxMenuCover.Opening
        KCtxMenuCoverPaste.Enabled = Clipboard.ContainsImage
        If KCtxMenuCoverClear.Tag = MAINCOVER Then
            KCtxMenuCoverClear.Enabled = KPictureBoxFrontCover.Image IsNot Nothing
            KCtxMenuCoverCopy.Enabled = KPictureBoxFrontCover.Image IsNot Nothing
        ElseIf KCtxMenuCoverClear.Tag = PLATFORMDEPENDANTCOVER Then
            KCtxMenuCoverClear.Enabled = KPictureBoxPfDep.Image IsNot Nothing
            KCtxMenuCoverCopy.Enabled = KPictureBoxPfDep.Image IsNot Nothing
        ElseIf KCtxMenuCoverClear.Tag = BACKDROP Then
            KCtxMenuCoverClear.Enabled = KPictBoxBackdrop.Image IsNot Nothing
            KCtxMenuCoverCopy.Enabled = KPictBoxBackdrop.Image IsNot Nothing
        End If
    End Sub
    ''' <summary>
    ''' Whatever format the clipboard image has, it is re-encoded as PNG and those bytes are stored.
    ''' The picture box then shows a resized copy, and the clipboard image is disposed at the end.
    ''' The Opening handler enables this item only when Clipboard.ContainsImage is true.
    ''' </summary>
    Private Sub KCtxMenuCoverPaste_Click(sender As Object, e As EventArgs) Handles KCtxMenuCoverPaste.Click
        Dim img As Drawing.Image = Clipboard.GetImage
        If KCtxMenuCoverPaste.Tag = MAINCOVER Then
            Using ms As New IO.MemoryStream
                img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                localGame.CoverPicture = ms.ToArray()
            End Using
            KPictureBoxFrontCover.Image = PublicFcts.GetResizedImage(img, KPictureBoxFrontCover.Width, KPictureBoxFrontCover.Height)
        ElseIf KCtxMenuCoverPaste.Tag = PLATFORMDEPENDANTCOVER Then
            Using ms As New IO.MemoryStream
                img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                localGame.CoverPicturePfDependent = ms.ToArray()
            End Using
            KPictureBoxPfDep.Image = PublicFcts.GetResizedImage(img, KPictureBoxPfDep.Width, KPictureBoxPfDep.Height)
        ElseIf KCtxMenuCoverPaste.Tag = BACKDROP Then
            Using ms As New IO.MemoryStream
                img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                localGame.BackDropPicture = ms.ToArray()
            End Using
            KPictBoxBackdrop.Image = PublicFcts.GetResizedImage(img, KPictBoxBackdrop.Width, KPictBoxBackdrop.Height)
        End If
        img.Dispose()
    End Sub
    ''' <summary>
    ''' Branches on Paste's Tag, which always matches Clear's because all three are set together.
    ''' Both the displayed image and the stored bytes are cleared, so the slot stays empty after
    ''' saving.
    ''' </summary>
    Private Sub KCtxMenuCoverClear_Click(sender As Object, e As EventArgs) Handles KCtxMenuCoverClear.Click
        If KCtxMenuCoverPaste.Tag = MAINCOVER Then
            KPictureBoxFrontCover.Image = Nothing
            localGame.CoverPicture = Nothing
        ElseIf KCtxMenuCoverPaste.Tag = PLATFORMDEPENDANTCOVER Then
            KPictureBoxPfDep.Image = Nothing
            localGame.CoverPicturePfDependent = Nothing
        ElseIf KCtxMenuCoverPaste.Tag = BACKDROP Then
            KPictBoxBackdrop.Image = Nothing
            localGame.BackDropPicture = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Decodes the stored bytes rather than the resized display image, so the clipboard receives
    ''' the picture at its full stored size. The Opening handler enables this item only while the
    ''' matching picture box shows an image.
    ''' </summary>
    Private Sub KCtxMenuCoverCopy_Click(sender As Object, e As EventArgs) Handles KCtxMenuCoverCopy.Click
        If KCtxMenuCoverCopy.Tag = MAINCOVER Then
            Using ms As New IO.MemoryStream(localGame.CoverPicture)
                Clipboard.SetImage(Bitmap.FromStream(ms))
            End Using
        ElseIf KCtxMenuCoverCopy.Tag = PLATFORMDEPENDANTCOVER Then
            Using ms As New IO.MemoryStream(localGame.CoverPicturePfDependent)
                Clipboard.SetImage(Bitmap.FromStream(ms))
            End Using
        ElseIf KCtxMenuCoverCopy.Tag = BACKDROP Then
            Using ms As New IO.MemoryStream(localGame.BackDropPicture)
                Clipboard.SetImage(Bitmap.FromStream(ms))
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The label shows the picture box's own size, not the image's. For example, a 200 by 300 box
    ''' gives "200x300".
    ''' </summary>
    Private Sub KPictureBoxFrontCover_LoadCompleted(sender As Object, e As AsyncCompletedEventArgs) Handles KPictureBoxFrontCover.LoadCompleted
        KLblFrontCover.Values.ExtraText = KPictureBoxFrontCover.Width.ToString & "x" & KPictureBoxFrontCover.Height.ToString
    End Sub
    ''' <summary>
    ''' Same size label as the front cover, written to KryptonLabel2 for the platform-dependent box.
    ''' </summary>
    Private Sub KPictBoxPlatformdep_LoadCompleted(sender As Object, e As AsyncCompletedEventArgs) Handles KPictureBoxPfDep.LoadCompleted
        KryptonLabel2.Values.ExtraText = KPictureBoxPfDep.Width.ToString & "x" & KPictureBoxPfDep.Height.ToString
    End Sub
    ''' <summary>
    ''' Copies the price of the history entry with the latest HistoryDate into the lowest price box.
    ''' For example, with entries of 10 and 8, where the 8 entry is dated later, the box gets 8.
    ''' When localGame is Nothing, the null-conditional comparison gives Nothing, the If is not
    ''' taken, and the box is left unchanged.
    ''' </summary>
    Private Sub KBtnSetLastPrice_Click(sender As Object, e As EventArgs) Handles KBtnSetLastPrice.Click
        If localGame?.PriceHistory.Count > 0 Then
            KNumericUpDownLowestPrice.Value = localGame.PriceHistory.OrderByDescending(Function(x) x.HistoryDate).FirstOrDefault.HistoryPrice
        End If
    End Sub
    ''' <summary>
    ''' Same right-click and left-click flow as the cover handlers, using the BACKDROP tag and
    ''' BackDropPicture.
    ''' </summary>
    Private Sub KPictBoxBackdrop_MouseClick(sender As Object, e As MouseEventArgs) Handles KPictBoxBackdrop.MouseClick
        If e.Button = MouseButtons.Right Then
            KCtxMenuCoverPaste.Tag = BACKDROP
            KCtxMenuCoverClear.Tag = BACKDROP
            KCtxMenuCoverCopy.Tag = BACKDROP
            KCtxMenuCover.Show(KPictBoxBackdrop)
        ElseIf e.Button = MouseButtons.Left Then
            Dim openFileDialogCoverPicture As New OpenFileDialog()
            If openFileDialogCoverPicture.ShowDialog() = DialogResult.OK Then
                Dim fileBytes As Byte() = System.IO.File.ReadAllBytes(openFileDialogCoverPicture.FileName)

                Try
                    Using ms As New IO.MemoryStream(fileBytes)
                        Using fullImg As Drawing.Image = Drawing.Image.FromStream(ms)
                            KPictBoxBackdrop.Image = PublicFcts.GetResizedImage(CType(fullImg, Bitmap), KPictBoxBackdrop.Width, KPictBoxBackdrop.Height)
                        End Using
                    End Using
                    localGame.BackDropPicture = fileBytes
                Catch ex As Exception
                    KryptonMessageBox.Show(LangManager.Instance.GetString("UnexpectedError") & " : " & ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Starts the web search using the name box text and an empty second argument. Because this is
    ''' an Async Sub, control returns to the UI at the Await while the search runs.
    ''' </summary>
    Private Async Sub KDropBtnWebUpdate_ClickAsync(sender As Object, e As EventArgs) Handles KDropBtnWebUpdate.Click
        Await SearchForGameAsync(KTextBoxName.Text, "")
    End Sub

End Class
