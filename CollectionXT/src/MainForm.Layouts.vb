' Handles the main form's ribbon commands for layouts, workspace cell navigator modes, HTML detail
' templates, filter editing, imports, update checks, erasing all data and time tracking. The
' layout menus are filled by scanning the built-in and user layout folders for "*_layout.xml"
' files, and each menu item carries a LayoutFile in its Tag. Choosing a menu item, picking a
' layout in the layouts dialog, or restoring the last saved layout all go through ApplyLayouts,
' which loads the docking and grid configuration and then reloads the data. Import commands open a
' wizard when the stored credentials are empty, then pass the parameters to ImportGamesSubCall.
' The ribbon's selected context is rebuilt from ribbonContextList, which is shared with the rest
' of the form, whenever the cells context is added or removed.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.IO.Pipes
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Workspace
Imports ComponentFactory.Krypton.Toolkit
Imports JDHSoftware.Krypton.Toolkit.Utils
Imports Microsoft.WindowsAPICodePack

Partial Public Class MainForm
    Inherits KryptonForm

    ''' <summary>
    ''' Anonymous pipe servers that are closed and disposed when automatic time tracking is switched
    ''' off; the ?. calls tolerate them never having been created.
    ''' </summary>
    Private pipeRead As AnonymousPipeServerStream
    Private pipeWrite As AnonymousPipeServerStream

#Region "Load layout"

    ''' <summary>
    ''' Rebuilds both layout submenus each time the dropdown opens, so layout files added or removed
    ''' on disk appear without a restart. Built-in layouts come from the Layouts folder under the
    ''' startup path and user layouts from GetLayoutFolder, both matched with "*_layout.xml".
    ''' GetLayoutDisplayName splits each file name into collection type (Item1), base name (Item2)
    ''' and display name (Item3).
    ''' </summary>
    Private Sub KRibbonChangeLayout_DropDown(ByVal sender As Object, ByVal e As ComponentFactory.Krypton.Toolkit.ContextMenuArgs) Handles KRibbonChangeLayout.DropDown
        'ajouter les layouts
        Dim di As DirectoryInfo = New DirectoryInfo(Application.StartupPath & "/Layouts")
        Dim aryFi As FileInfo() = di.GetFiles("*_layout.xml")
        Dim fi As FileInfo
        Dim itemLayout As LayoutFile
        Dim tb As Tuple(Of EnumCollectionType, String, String)
        ' The array is sized to the file count; with no matching files the upper bound is -1, the
        ' array is empty and the submenu ends up cleared.
        Dim myLayout(aryFi.Count - 1) As KryptonContextMenuItemBase
        Dim idx As Integer = 0
        For Each fi In aryFi
            tb = PublicFcts.GetLayoutDisplayName(fi.Name)
            ' Directory ends with a slash because OnChangeLayoutClick concatenates it directly
            ' with the base name.
            itemLayout = New LayoutFile With {.Directory = Application.StartupPath & "/Layouts/", .DisplayName = tb.Item3, .Name = tb.Item2, .Type = LayoutFile.LayoutType.BuiltIn, .CollectionType = tb.Item1}
            myLayout(idx) = New KryptonContextMenuItem(itemLayout.DisplayName, Nothing, AddressOf OnChangeLayoutClick) With {
                .Tag = itemLayout,
                .Image = My.Resources.blueprint
            }
            idx += 1
        Next
        ' Clearing before AddRange keeps repeated openings from stacking duplicate entries.
        KCtxLayoutBuiltInMenuItems.Items.Clear()
        KCtxLayoutBuiltInMenuItems.Items.AddRange(myLayout)
        Dim di2 As DirectoryInfo = New DirectoryInfo(PublicFcts.GetLayoutFolder())
        Dim aryFi2 As FileInfo() = di2.GetFiles("*_layout.xml")
        Dim myLayoutCustom(aryFi2.Count - 1) As KryptonContextMenuItemBase
        idx = 0
        For Each fi In aryFi2
            tb = PublicFcts.GetLayoutDisplayName(fi.Name)
            itemLayout = New LayoutFile With {.Directory = PublicFcts.GetLayoutFolder(), .DisplayName = tb.Item3, .Name = tb.Item2, .Type = LayoutFile.LayoutType.UserDefined, .CollectionType = tb.Item1}
            myLayoutCustom(idx) = New KryptonContextMenuItem(itemLayout.DisplayName, Nothing, AddressOf OnChangeLayoutClick) With {
                .Tag = itemLayout,
                .Image = My.Resources.user_generic_blue
            }
            idx += 1
        Next
        KCtxLayoutCustomsMenuItems.Items.Clear()
        KCtxLayoutCustomsMenuItems.Items.AddRange(myLayoutCustom)
    End Sub

    ''' <summary>
    ''' Rebuilds the file paths from the LayoutFile stored in the clicked item's Tag. Game and book
    ''' layouts carry a type suffix, so a game layout named "Main" resolves to
    ''' "Main_game_layout.xml" and "Main_game_grid.xml" in its directory; other collection types use
    ''' the bare name.
    ''' </summary>
    Private Sub OnChangeLayoutClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim layoutFileSelected As LayoutFile = CType(CType(sender, KryptonContextMenuItem).Tag, LayoutFile)
        Dim gridFilePath As String
        Dim LayoutFilePath As String
        Dim strFile As String
        Select Case layoutFileSelected.CollectionType
            Case EnumCollectionType.Game
                strFile = layoutFileSelected.Directory & layoutFileSelected.Name & "_game"
            Case EnumCollectionType.Book
                strFile = layoutFileSelected.Directory & layoutFileSelected.Name & "_book"
            Case Else
                strFile = layoutFileSelected.Directory & layoutFileSelected.Name
        End Select
        LayoutFilePath = strFile & "_layout.xml"
        gridFilePath = strFile & "_grid.xml"
        ApplyLayouts(LayoutFilePath, gridFilePath)
    End Sub

    ''' <summary>
    ''' Proceeds when at least one of the two files exists. The docking layout is loaded only if its
    ''' file is present, while a missing grid file falls back to the default grid configuration for
    ''' the current collection type. DisableEventsTemp is raised around the loading and reset in
    ''' Finally, so an exception in either loader still re-enables events. When neither file exists,
    ''' an error naming the layout file is shown and nothing changes.
    ''' </summary>
    Private Sub ApplyLayouts(ByVal LayoutFile As String, ByVal gridFile As String)
        If File.Exists(LayoutFile) OrElse File.Exists(gridFile) Then
            DisableEventsTemp = True
            Try
                'applique la disposition chargée
                If File.Exists(LayoutFile) Then
                    KryptonDockingManager.LoadConfigFromFile(LayoutFile)
                End If
                ''grille
                If File.Exists(gridFile) Then
                    DataGridViewSetup.Instance.LoadConfigFromFile(gridFile, FindOutlookGrid(), DataManager.Instance.CollectionType)
                Else
                    DataGridViewSetup.Instance.LoadDefaultConfiguration(FindOutlookGrid(), DataManager.Instance.CollectionType)
                End If
            Finally
                DisableEventsTemp = False
            End Try
            ' Runs after the flag is cleared, so the events raised by the reload are handled
            ' normally.
            LoadData(True, True, True, True)
        Else
            KryptonMessageBox.Show(String.Format(LangManager.Instance.GetString("LayoutNotExistError"), LayoutFile), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub KRibbonRestoreLastSavedLayout_Click(sender As Object, e As EventArgs) Handles KRibbonRestoreLastSavedLayout.Click
        ' Restores the configured layout file together with the grid file of the current
        ' collection type, subject to the same existence checks.
        ApplyLayouts(PublicFcts.GetLayoutFile(), PublicFcts.GetGridConfigFile(DataManager.Instance.CollectionType))
    End Sub

    Private Sub KRibbonRestoreDefaultLayout_Click(sender As Object, e As EventArgs) Handles KRibbonRestoreDefaultLayout.Click
        ResetDockingToDefaultLayout()

    End Sub

    ''' <summary>
    ''' Affiche la fenêtre de gestion des agencements
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub KRibbonGroupLayouts_DialogBoxLauncherClick(sender As Object, e As EventArgs) Handles KRibbonGroupLayouts.DialogBoxLauncherClick
        ManageLayoutsForm()
    End Sub

    Private Sub KCtxLayoutManage_Click(sender As Object, e As EventArgs) Handles KCtxLayoutManage.Click
        ManageLayoutsForm()
    End Sub

    ''' <summary>
    ''' LayoutToApply is read after the modal dialog closes and holds a path prefix to which the
    ''' layout and grid suffixes are appended; a null or empty value means nothing is applied. The
    ''' form is disposed only after that property has been read.
    ''' </summary>
    Private Sub ManageLayoutsForm()
        Dim myForm As New LayoutsForm
        myForm.ShowDialog()
        If Not String.IsNullOrEmpty(myForm.LayoutToApply) Then
            Dim LayoutFile As String
            Dim gridFile As String
            LayoutFile = myForm.LayoutToApply & "_layout.xml"
            gridFile = myForm.LayoutToApply & "_grid.xml"
            ApplyLayouts(LayoutFile, gridFile)
        End If
        myForm.Dispose()
    End Sub


    Private Sub KryptonWorkspaceMain_ShowContextMenu(sender As Object, e As ShowContextMenuArgs)
        Dim kryptonMenuItem As KryptonContextMenuItems = CType(e.KryptonContextMenu.Items(1), KryptonContextMenuItems)
    End Sub


#End Region 'Load layout

    ''' <summary>
    ''' After a Yes answer (No is the default button), closes and disposes the game database
    ''' connection and forces a garbage collection so the database file can be released. It then
    ''' deletes the HTML folder for the current collection type, the images folder, the recent games
    ''' file and the database file, and exits the application.
    ''' </summary>
    Private Sub KRibbonEraseAll_Click(sender As Object, e As EventArgs) Handles KRibbonEraseAll.Click
        If KryptonMessageBox.Show(LangManager.Instance.GetString("EraseAllText"), LangManager.Instance.GetString("EraseAllTitle"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            'effacer les données
            DatabaseWrapper.Instance(EnumCollectionType.Game).CloseConnection()
            DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.Dispose()
            GC.Collect()
            If System.IO.Directory.Exists(PublicFcts.GetHTMLFolder(DataManager.Instance.CollectionType)) Then
                System.IO.Directory.Delete(PublicFcts.GetHTMLFolder(DataManager.Instance.CollectionType), True)
            End If
            If System.IO.Directory.Exists(PublicFcts.GetImagesFolder()) Then
                System.IO.Directory.Delete(PublicFcts.GetImagesFolder(), True)
            End If
            If System.IO.File.Exists(PublicFcts.GetRecentGamesFile) Then
                System.IO.File.Delete(PublicFcts.GetRecentGamesFile)
            End If
            If System.IO.File.Exists(PublicFcts.GetDatabaseFilePath) Then
                Dim isDeleted As Boolean = False
                Dim retries As Integer = 1
                Dim MaxRetries = 3
                Dim ex As IOException
                ' Retries the deletion while the file may still be locked. Retries starts at 1 and
                ' the loop stops once it reaches 3, so there are at most two attempts, after waits
                ' of 300 and 600 ms. If both fail, an IOException is thrown before the cursor is
                ' restored and before the application exits.
                While retries < MaxRetries AndAlso Not isDeleted
                    Try
                        System.Threading.Thread.Sleep(retries * 300)
                        System.IO.File.Delete(PublicFcts.GetDatabaseFilePath())
                        isDeleted = True
                    Catch ex
                        retries += 1
                    End Try
                End While
                If Not isDeleted Then
                    Throw New IOException(String.Format(LangManager.Instance.GetString("ErrorUnableToCloseFile"), PublicFcts.GetDatabaseFilePath))
                End If
            End If
            Me.Cursor = Cursors.Default
            KryptonMessageBox.Show(LangManager.Instance.GetString("EraseAllSuccessMsg"), LangManager.Instance.GetString("Success"), MessageBoxButtons.OK)
            Application.Exit()
        End If
    End Sub


#Region "Custom cells"
    ''' <summary>
    ''' Key added to and removed from ribbonContextList to show or hide the cell customization
    ''' contextual tab.
    ''' </summary>
    Private Const RibbonContextCells As String = "CustomizeCells"

    ''' <summary>
    ''' The context is added only once, so repeated clicks do not duplicate it, while the customize
    ''' tab is selected on every click. SelectedContext receives the whole list as converted by
    ''' convertArrayToString.
    ''' </summary>
    Private Sub KRibbonCustomizeCell_Click(sender As Object, e As EventArgs) Handles KRibbonCustomizeCell.Click
        If Not ribbonContextList.Contains(RibbonContextCells) Then
            ribbonContextList.Add(RibbonContextCells)
            Me.KryptonRibbon.SelectedContext = PublicFcts.convertArrayToString(ribbonContextList)
        End If
        Me.KryptonRibbon.SelectedTab = Me.KRibbonTabCustomize
    End Sub

    ''' <summary>
    ''' Builds the navigator mode menu only when KCtxCellsItems has no items. It creates one item
    ''' per NavigatorMode enum name, each wired to OnChangeNavigatorMode.
    ''' </summary>
    Private Sub KCtxCells_Opening(sender As Object, e As CancelEventArgs) Handles KCtxCells.Opening
        If KCtxCellsItems.Items.Count = 0 Then
            Dim idx As Integer = 0
            KCtxCells.Items.Clear()
            Dim arrayItems(System.Enum.GetNames(GetType(NavigatorMode)).Length - 1) As KryptonContextMenuItemBase
            For Each itemName In System.Enum.GetNames(GetType(NavigatorMode))
                arrayItems(idx) = New KryptonContextMenuItem(itemName, Nothing, AddressOf OnChangeNavigatorMode)
                idx += 1
            Next

            KCtxCells.Items.Add(New KryptonContextMenuItems(arrayItems))
        End If
    End Sub

    ''' <summary>
    ''' Parses the clicked item's text back into a NavigatorMode, which works because the item texts
    ''' are the enum names. The mode is applied to the workspace cell stored in the Tag of the combo
    ''' box's selected item, and nothing happens when no item is selected.
    ''' </summary>
    Private Sub OnChangeNavigatorMode(sender As Object, e As EventArgs)
        Dim menuitem As KryptonContextMenuItem = CType(sender, KryptonContextMenuItem)

        If KRibbonCellsComboBox.SelectedIndex > -1 Then
            CType(CType(KRibbonCellsComboBox.Items.Item(KRibbonCellsComboBox.SelectedIndex), KryptonListItem).Tag, KryptonWorkspaceCell).NavigatorMode = System.Enum.Parse(GetType(NavigatorMode), menuitem.Text)
        End If
    End Sub

    ''' <summary>
    ''' Walks the workspace from FirstCell through NextCell until Nothing is returned. It adds one
    ''' combo item per cell, labelled with the cell's page titles and tagged with the cell itself,
    ''' then selects the first item if there is one.
    ''' </summary>
    Private Sub UpdateRibbonCellsCombobox()
        'gestion du menu ribbon
        KRibbonCellsComboBox.Items.Clear()
        Dim cell As KryptonWorkspaceCell = KryptonDockableWorkspaceMain.FirstCell()
        Dim listItem As KryptonListItem
        While Not cell Is Nothing
            'ajouter un bouton cell
            listItem = New KryptonListItem With {
                .ShortText = NavigatorPagesToString(cell.Pages),
                .Tag = cell
            }
            KRibbonCellsComboBox.Items.Add(listItem)
            cell = KryptonDockableWorkspaceMain.NextCell(cell)
        End While
        If KRibbonCellsComboBox.Items.Count > 0 Then
            KRibbonCellsComboBox.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Refreshed on every ribbon context change, so the list matches the current cell arrangement.
    ''' </summary>
    Private Sub KryptonRibbon_SelectedContextChanged(sender As Object, e As EventArgs) Handles KryptonRibbon.SelectedContextChanged
        UpdateRibbonCellsCombobox()
    End Sub

    ''' <summary>
    ''' Joins page titles with " - " and leaves a trailing space: pages "A", "B" and "C" give "A - B
    ''' - C ". An empty collection gives "".
    ''' </summary>
    Private Function NavigatorPagesToString(pages As KryptonPageCollection) As String
        Dim page As KryptonPage
        Dim s As String = ""
        Dim isFirst As Boolean = True
        For Each page In pages
            If isFirst Then
                s &= page.Text & " "
                isFirst = False
            Else
                s &= "- " & page.Text & " "
            End If
        Next
        Return s
    End Function


    Private Sub KRibbonCellsPagesAsGrid_Click(sender As Object, e As EventArgs) Handles KRibbonCellsPagesAsGrid.Click
        KryptonDockableWorkspaceMain.ApplyGridPages()
    End Sub

    ''' <summary>
    ''' Removes the cells context if it is present and reassigns the selected context from the
    ''' remaining list in either case.
    ''' </summary>
    Private Sub KRibbonCellsClose_Click(sender As Object, e As EventArgs) Handles KRibbonCellsClose.Click
        If ribbonContextList.Contains(RibbonContextCells) Then
            ribbonContextList.Remove(RibbonContextCells)
        End If
        Me.KryptonRibbon.SelectedContext = PublicFcts.convertArrayToString(ribbonContextList)
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. It builds the checker from the product identifiers, the beta
    ''' hash, whether the options ask for betas, and the running assembly's version, then stores the
    ''' Boolean result for RunWorkerCompleted.
    ''' </summary>
    Private Sub BgWorkerUpdates_DoWork(sender As Object, e As DoWorkEventArgs) Handles BgWorkerUpdates.DoWork
        Dim Updater As New UpdateChecker(StaticInfos.PRODUCT_ID, StaticInfos.PRODUCT_PLATFORM, StaticInfos.PRODUCT_NAME, Options.Instance.BetaHash, Options.Instance.CheckUpdates = EnumCheckUpdates.CHECK_BETAS, System.Reflection.Assembly.GetExecutingAssembly().GetName().Version)
        e.Result = Updater.CheckNewVersion(False)
    End Sub

    Private Sub BgWorkerUpdates_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BgWorkerUpdates.RunWorkerCompleted
        ' Acts only when the check ended without error and returned True; with Option Strict Off
        ' the Object result is compared to True through late conversion. The taskbar overlay is
        ' set only where the taskbar manager is supported, and the user is then offered the update
        ' form as a modal dialog.
        If e.Error Is Nothing AndAlso e.Result = True Then
            Logging.Instance.Log("Automatic update check : yes", log4net.Core.Level.Trace, Nothing)
            If Taskbar.TaskbarManager.IsPlatformSupported Then
                Taskbar.TaskbarManager.Instance.SetOverlayIcon(My.Resources.application_new, "Update")
            End If
            If KryptonMessageBox.Show(LangManager.Instance.GetString("NewUpdateAvailableText"), LangManager.Instance.GetString("NewUpdateAvailable"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim myUpdate As New UpdateApplicationForm

                myUpdate.ShowDialog()
                myUpdate.Dispose()
            End If
        End If

    End Sub
#End Region 'Custom cells

    Private Sub KRibbonContactUs_Click(sender As Object, e As EventArgs) Handles KRibbonContactUs.Click
        ' Opens the support contact page with the shell, choosing the French site when the UI
        ' culture's two-letter language is "fr" and the other site otherwise.
        System.Diagnostics.Process.Start("https://www.vendor-" & If(System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "fr", "fr", "com") & ".example/support/contactus/")
    End Sub
    ''' <summary>
    ''' Populate context menu for html template in setup ribbon
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub KRibbonHTMLTemplate_DropDown(sender As Object, e As ContextMenuArgs) Handles KRibbonHTMLTemplate.DropDown
        ' Lists .xslt templates according to the UI language. English shows files without "_" in
        ' the name, French shows files whose name contains "_fr", and any other language gets an
        ' empty menu. An item is checked when its file name equals the saved HTMLTemplate, and its
        ' Tag holds the full file name including the extension.
        Dim di As DirectoryInfo = New DirectoryInfo(PublicFcts.GetHTMLTemplatesFolder)
        Dim aryFi As FileInfo() = di.GetFiles("*.xslt")
        Dim myTemplates As New List(Of KryptonContextMenuItemBase)
        Dim langName As String = System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName
        For Each htmlsheet As FileInfo In aryFi
            If langName = "en" AndAlso Not htmlsheet.Name.Contains("_") Then
                myTemplates.Add(New KryptonContextMenuItem(htmlsheet.Name.Replace(".xslt", ""), Nothing, AddressOf OnChangeHTMLTemplateClick) With {
                    .Tag = htmlsheet.Name,
                    .Image = My.Resources.text_rich_colored,
                    .Checked = htmlsheet.Name = Options.Instance.HTMLTemplate})
            ElseIf langName = "fr" AndAlso htmlsheet.Name.Contains("_fr") Then
                myTemplates.Add(New KryptonContextMenuItem(htmlsheet.Name.Replace(".xslt", ""), Nothing, AddressOf OnChangeHTMLTemplateClick) With {
                    .Tag = htmlsheet.Name,
                    .Image = My.Resources.text_rich_colored,
                    .Checked = htmlsheet.Name = Options.Instance.HTMLTemplate})
            End If
        Next
        KCtxDetailsTemplatesItems.Items.Clear()
        KCtxDetailsTemplatesItems.Items.AddRange(myTemplates.ToArray())
    End Sub

    ''' <summary>
    ''' Saves the chosen template file name to the options immediately and redisplays the selected
    ''' game with it.
    ''' </summary>
    Private Sub OnChangeHTMLTemplateClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim myMenuItem As KryptonContextMenuItem = CType(sender, KryptonContextMenuItem)
        Options.Instance.HTMLTemplate = CType(myMenuItem.Tag, String)
        Options.Instance.Save()
        DisplayGame(GetSelectedGame(), True)
    End Sub

#Region "Filters"
    Private Sub KRibbonBtnCancelEditFilter_Click(sender As Object, e As EventArgs) Handles KRibbonBtnCancelEditFilter.Click
        ClearFilterRibbonEdition()
    End Sub

    ''' <summary>
    ''' Resets the add/edit button to its disabled "Add" state and clears its Tag. Both selection
    ''' handlers are called directly after their index is set to -1, so the controls that depend on
    ''' them are reset too, and SetValueFromFilter is given Nothing.
    ''' </summary>
    Private Sub ClearFilterRibbonEdition()
        KRibbonBtnAddEditFilter.Tag = Nothing
        KRibbonBtnAddEditFilter.TextLine1 = LangManager.Instance.GetString("Add")
        KRibbonBtnAddEditFilter.ImageLarge = My.Resources.funnel_add
        KRibbonBtnAddEditFilter.Enabled = False
        KRibbonBtnCancelEditFilter.Visible = False
        KRibbonComboBoxFilterColumns.SelectedIndex = -1
        KRibbonComboBoxFilterColumns_SelectedIndexChanged(Me, EventArgs.Empty)
        KRibbonComboBoxFilterOperations.SelectedIndex = -1
        KRibbonComboBoxFilterOperations_SelectedIndexChanged(Me, EventArgs.Empty)
        SetValueFromFilter(Nothing)
    End Sub

    Private Sub KRibbonBtnDisplayFilters_Click(sender As Object, e As EventArgs) Handles KRibbonBtnDisplayFilters.Click
        ShowAndSelectPage(StaticInfos.PAGEDISPLAY, True)
    End Sub
#End Region
#Region "Import"

    Private Sub KCtxGridMenuItemAmazon_Click(sender As Object, e As EventArgs) Handles KCtxGridMenuItemAmazon.Click
        Process.Start(DataManager.Instance.GetAmazonSearchLink(GetSelectedGame(), ""))
    End Sub

    Private Sub KRibbonRandomGame_Click(sender As Object, e As EventArgs) Handles KRibbonRandomGame.Click
        DisplayGame(SelectRandomGame(), True)
    End Sub

    ''' <summary>
    ''' Opens the Steam wizard first when no profile id is stored, and imports only if the wizard
    ''' returns OK. ImportGamesSteamCall checks the id again and shows the wizard once more if it is
    ''' still empty.
    ''' </summary>
    Private Sub KRBtnSteamImport_Click(sender As Object, e As EventArgs)
        If String.IsNullOrEmpty(Options.Instance.SteamImportParameters.SteamProfileId) Then
            'open the wizard
            Dim myForm As New ImportSteamWizard
            Dim dlgRes As DialogResult = myForm.ShowDialog(Me)
            myForm.Dispose()
            If dlgRes = Windows.Forms.DialogResult.OK Then
                ImportGamesSteamCall()
            End If
        Else
            ImportGamesSteamCall()
        End If
    End Sub

    ''' <summary>
    ''' Always opens the wizard so the settings can be changed, then imports on OK.
    ''' </summary>
    Private Sub KCtxImportConfigSteam_Click(sender As Object, e As EventArgs) Handles KCtxImportConfigSteam.Click
        'open the wizard
        Dim myForm As New ImportSteamWizard
        Dim dlgRes As DialogResult = myForm.ShowDialog(Me)
        myForm.Dispose()
        If dlgRes = Windows.Forms.DialogResult.OK Then
            ImportGamesSteamCall()
        End If
    End Sub


    Private Sub ImportGamesSteamCall()
        If String.IsNullOrEmpty(Options.Instance.SteamImportParameters.SteamProfileId) Then
            'open the wizard
            Dim myForm As New ImportSteamWizard
            Dim dlgRes As DialogResult = myForm.ShowDialog(Me)
            myForm.Dispose()
            If dlgRes = Windows.Forms.DialogResult.OK Then
                ImportGamesSubCall(Options.Instance.SteamImportParameters)
            End If
        Else
            ImportGamesSubCall(Options.Instance.SteamImportParameters)
        End If
    End Sub

    Private Sub KCtxImportConfigXbox_Click(sender As Object, e As EventArgs) Handles KCtxImportConfigXbox.Click
        'open the wizard
        Dim myForm As New ImportXboxWizard
        Dim dlgRes As DialogResult = myForm.ShowDialog(Me)
        myForm.Dispose()

        If dlgRes = Windows.Forms.DialogResult.OK Then
            ImportGamesXboxCall()
        End If
    End Sub


    ''' <summary>
    ''' Xbox import needs both XboxApi and XboxApiXuid; if either is empty the wizard opens, and the
    ''' import goes ahead only on OK.
    ''' </summary>
    Private Sub ImportGamesXboxCall()
        If String.IsNullOrEmpty(Options.Instance.XboxApi) OrElse String.IsNullOrEmpty(Options.Instance.XboxApiXuid) Then
            'open the wizard
            Dim myForm As New ImportXboxWizard
            Dim dlgRes As DialogResult = myForm.ShowDialog(Me)
            myForm.Dispose()
            If dlgRes = Windows.Forms.DialogResult.OK Then
                ImportGamesSubCall(Options.Instance.XboxImportParameters)
            End If
        Else
            ImportGamesSubCall(Options.Instance.XboxImportParameters)
        End If
    End Sub


    ''' <summary>
    ''' Records the first displayed row and the selected row before showing the import dialog,
    ''' because LoadData rebuilds the grid. Only a Yes result triggers the update: it refilters if a
    ''' filter is active, reloads, restores the scroll position and selection when those indexes
    ''' still fit the new row count, and redisplays the selected game.
    ''' </summary>
    Private Sub ImportGamesSubCall(importParam As ImportParameters)
        ' The null-conditional chain makes firstPos 0 when there is no grid or no displayed cell.
        Dim firstPos As Integer = If(FindOutlookGrid()?.FirstDisplayedCell?.RowIndex, 0)
        Dim selectedPos As Integer = If(FindOutlookGrid.SelectedRows.Count > 0, FindOutlookGrid.SelectedRows(0).Index, 0)

        Dim myform As New ImportForm(importParam)
        If myform.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then

            If DataManager.Instance.IsFiltered Then
                DataManager.Instance.FilterGames()
            End If

            LoadData(True, True, True, True)
            ' Position 0 is skipped because the grid already starts at the top. For example, a
            ' first row of 40 is not restored when the grid now has only 30 rows.
            If firstPos <> 0 AndAlso firstPos < FindOutlookGrid.Rows.Count Then
                FindOutlookGrid.FirstDisplayedScrollingRowIndex = firstPos
            End If
            If selectedPos < FindOutlookGrid.Rows.Count Then
                FindOutlookGrid.Rows(selectedPos).Selected = True
            End If
            DisplayGame(GetSelectedGame, False)
        End If
        myform.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' Toggles the tracking timer and the status icon; stopping also closes and disposes both
    ''' pipes.
    ''' </summary>
    Private Sub KRibbonBtnAutoTimeTrack_Click(sender As Object, e As EventArgs) Handles KRibbonBtnAutoTimeTrack.Click
        If Me.TimerTracker.Enabled Then
            Me.TimerTracker.Stop()
            Me.ToolStripStatusTimeTracking.Image = My.Resources.stopwatch_stop_16
            Me.pipeWrite?.Close()
            Me.pipeRead?.Close()
            Me.pipeWrite?.Dispose()
            Me.pipeRead?.Dispose()
        Else
            Me.TimerTracker.Start()
            Me.ToolStripStatusTimeTracking.Image = My.Resources.stopwatch_run_16
        End If
    End Sub

    ''' <summary>
    ''' Assigns value to target by reference and returns that value, so an assignment can be used
    ''' inside an expression.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function
End Class
