' Searches a web provider for a game by title and fills this editor form with the result the user
' accepts. SearchForGameAsync checks the provider and title and calls
' CollectionXTSearch.GetGamesAsync. It then either parses a single hit directly or lets the user
' pick one in a GameSearchResultForm. ParseGame fetches the full record with GetGameAsync, copies
' each unlocked field into localGame, and then pushes localGame into the controls.
' SearchForGameAsync sets the shared fields chosenProvider and readableProvider, and ParseGame
' reads them, so ParseGame depends on a search having run first.
Imports System.IO
Imports System.Net.Http
Imports System.Security.Permissions
Imports System.Threading
Imports CollectionXT.Data
Imports CollectionXT.Listview
Imports CollectionXT.Parsers.Common
Imports CollectionXT.Parsers.Objects
Imports CollectionXT.Parsers.Providers
Imports ComponentFactory.Krypton.Docking
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Workspace
Imports JDHSoftware.Krypton.Toolkit
Imports Microsoft.WindowsAPICodePack.Taskbar

Partial Public Class GameEditorForm
    Inherits KryptonForm

#Region "Search methods"

    ''' <summary>
    ''' Starts a search for the given title. The optional platform is passed through to
    ''' GetGamesAsync unchanged, and an empty string is the default.
    ''' </summary>
    Private Async Function SearchForGameAsync(title As String, Optional platform As String = "") As Task

        ' Only TheGamesDB, Giant Bomb and IGDB are searched here. Any other provider value, such
        ' as Steam, falls through to the warning that asks the user to choose a preferred
        ' provider.
        If mLocalProvider = GameProviders.THEGAMESDB OrElse mLocalProvider = GameProviders.GIANTBOMB OrElse mLocalProvider = GameProviders.IGDB Then
            'UI tags
            ToogleLoadingCircleAndTaskbar(True)
            ' Kept in form fields rather than locals because ParseGame later uses chosenProvider
            ' to pick the platform argument, the id and URL fields to fill, and the links to
            ' enable.
            chosenProvider = mLocalProvider
            readableProvider = GetReadableProvider(CType(mLocalProvider, GameProviders))

            If String.IsNullOrEmpty(title) Then
                If TaskbarManager.IsPlatformSupported Then
                    TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
                End If
                KryptonMessageBox.Show(LangManager.Instance.GetString("NeedTitleBeforeWebUpdate"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else

                UpdateStatus(String.Format(LangManager.Instance.GetString("SearchInProgress"), readableProvider))

                Try
                    ' The call also takes the provider's API key, the application version and a
                    ' per-provider cache file. It returns a tuple: Item1 holds the matching games
                    ' and Item2 is handed back to Options.
                    Dim result = Await CollectionXTSearch.GetGamesAsync(title, platform,
                                    chosenProvider, Options.Instance.GetApiKey(chosenProvider),
                                    PublicFcts.GetLongVersion, PublicFcts.GetCacheFile(chosenProvider))

                    ' Gives Options the key value returned by the search, so the stored key for
                    ' this provider can be refreshed when needed.
                    Options.Instance.UpdateApiKeyIfNeeded(chosenProvider, result.Item2)

                    Dim cxtresults As IEnumerable(Of CollectionXTSearchGame) = result.Item1

                    ' A Nothing result and an empty result both end in the "no result" branch and
                    ' turn the loading indicator off.
                    If Not IsNothing(cxtresults) AndAlso cxtresults.Count() > 0 Then
                        If cxtresults.Count() = 1 Then
                            'Only one game...
                            UpdateStatus(LangManager.Instance.GetString("OneGameFound"))
                            ' ParseGame switches the loading indicator off itself when it
                            ' succeeds, so this branch does not.
                            Await ParseGame(cxtresults.ElementAtOrDefault(0))
                        Else

                            UpdateStatus(String.Format(LangManager.Instance.GetString("XXXGamesFound"), cxtresults.Count().ToString))
                            Dim resultsForm As New GameSearchResultForm(cxtresults, readableProvider)
                            resultsForm.ShowDialog(Me)
                            ' Any dialog result other than Cancel counts as a selection, and the
                            ' game in PSelectedResult is parsed.
                            If resultsForm.DialogResult = DialogResult.Cancel Then
                                UpdateStatus(LangManager.Instance.GetString("OperationAborted"))
                                ToogleLoadingCircleAndTaskbar(False)
                            Else
                                Await ParseGame(resultsForm.PSelectedResult)
                            End If
                            ' Close and Dispose are both called because a form shown with
                            ' ShowDialog is not disposed when it closes.
                            resultsForm.Close()
                            resultsForm.Dispose()
                        End If
                    Else
                        UpdateStatus(LangManager.Instance.GetString("NoResult"))
                        ToogleLoadingCircleAndTaskbar(False)
                    End If
                Catch apiEx As MissingApiKeyException
                    ' A missing key is not shown as an error. The user is asked whether to enter
                    ' one, and answering Yes opens the settings on the "KryptonPageParsers" page.
                    If KryptonMessageBox.Show(String.Format(LangManager.Instance.GetString("MissingApiKeyQuestion"), apiEx.Provider.ToString), LangManager.Instance.GetString("Warning"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        'provide API Key
                        If TaskbarManager.IsPlatformSupported Then
                            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
                        End If
                        Dim settingsWindow As New SettingsForm("KryptonPageParsers")
                        settingsWindow.ShowDialog()
                        settingsWindow.Dispose()
                    End If
                Catch ex As Exception
                    KryptonMessageBox.Show(ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Clears the status text after every path through the Try, including the error
                ' paths.
                UpdateStatus("")

            End If
        Else
            KryptonMessageBox.Show(LangManager.Instance.GetString("ChoosePreferredProvider"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Function

    ''' <summary>
    ''' Downloads the full details for one search hit and applies them to localGame and the
    ''' controls, field by field, wherever the field's lock is open. Any exception, including a
    ''' failed download, is shown in a message box and Save is re-enabled.
    ''' </summary>
    Private Async Function ParseGame(gameToParse As CollectionXTSearchGame) As Task

        ToogleLoadingCircleAndTaskbar(True)
        UpdateStatus(String.Format(LangManager.Instance.GetString("SearchInProgress"), readableProvider))

        ' Save stays disabled while localGame is being overwritten. It is re-enabled at the end or
        ' in the Catch.
        KBtnSave.Enabled = False

        'Look for game id in CollectionXT API
        Try
            Dim finalId As String

            ' Chooses the platform argument for GetGameAsync: IGDB gets the numeric PlatformID,
            ' and every other provider gets the Platform text.
            Select Case chosenProvider
                Case GameProviders.GIANTBOMB
                    finalId = gameToParse.Platform
                Case GameProviders.IGDB
                    finalId = gameToParse.PlatformID
                Case Else
                    finalId = gameToParse.Platform
            End Select


            Dim result = Await CollectionXTSearch.GetGameAsync(gameToParse.Id, chosenProvider, Options.Instance.GetApiKey(chosenProvider), PublicFcts.GetLongVersion, PublicFcts.GetCacheFile(chosenProvider), finalId)

            Options.Instance.UpdateApiKeyIfNeeded(chosenProvider, result.Item2)

            Dim game As CollectionXTSearchGame = result.Item1

            ' A Nothing record is turned into an exception so that the Catch below reports it like
            ' any other failure.
            If IsNothing(game) Then
                Throw New Exception("Error when retrieving game")
            End If

            'Setting values if lock isn't enabled 
            'Title
            If LockName.State = LockState.Open Then
                localGame.Name = game.Name
            End If

            'ReleaseDate
            If LockReleaseDate.State = LockState.Open Then
                localGame.ReleaseDate = game.ReleaseDate
            End If

            'Description
            If LockDescription.State = LockState.Open Then
                ' A Nothing description is stored as an empty string. The other text fields are
                ' copied exactly as returned.
                localGame.Description = If(game.Description, String.Empty)
            End If

            'Platform
            If LockPlatform.State = LockState.Open Then
                'System
                localGame.PlatformText = game.Platform
            End If

            'Publisher
            If LockPublisher.State = LockState.Open Then
                'Publisher
                localGame.PublisherText = game.Publisher
            End If

            'developer
            If LockDeveloper.State = LockState.Open Then
                'developer
                localGame.DeveloperText = game.Developer
            End If

            'Cover
            If LockCover.State = LockState.Open Then
                ' The cover is downloaded only when the result has a cover URI. Otherwise
                ' localGame keeps its current picture. Task.Run keeps the download off the UI
                ' thread, and the Await returns to the form's thread before the next line touches
                ' localGame.
                If Not game.CoverPictureURI Is Nothing Then
                    Await Task.Run(Function() game.DownloadAndSerializeCover())
                    localGame.CoverPicture = game.CoverPicture
                End If
            End If

            'Backdrop
            If LockBackdrop.State = LockState.Open Then
                'Backdrop
                If game.ArtworksURI.Count > 0 Then
                    ' The backdrop is downloaded only when at least one artwork URI exists, and
                    ' ArtworkPicture then becomes the backdrop.
                    Await Task.Run(Function() game.DownloadAndSerializeArtwork())
                    localGame.BackDropPicture = game.ArtworkPicture
                End If
            End If

            'Store
            If LockStore.State = LockState.Open Then
                ' An unlocked store field is cleared rather than taken from the result.
                localGame.StoreText = ""
            End If

            'Genre
            If LockGenre.State = LockState.Open Then
                localGame.GenreText = game.Genre
            End If

            ' The provider URL and unique id are recorded whatever the lock states are.
            _providerGameDetailsURL = game.ProviderGameUrl
            _providerUniqueId = game.Id

            ' Only Giant Bomb and IGDB also store a game URL. The other providers store just their
            ' id.
            Select Case chosenProvider
                Case GameProviders.GIANTBOMB
                    localGame.IdGiantBomb = game.Id
                    localGame.UrlGiantBomb = game.ProviderGameUrl
                Case GameProviders.STEAM
                    localGame.IdSteam = game.Id
                Case GameProviders.THEGAMESDB
                    localGame.IdTheGamesDB = game.Id
                Case GameProviders.IGDB
                    localGame.IdIGDB = game.Id
                    localGame.UrlIGDB = game.ProviderGameUrl
            End Select

            'Filling in fields and cover and backdrop
            'Title
            If LockName.State = LockState.Open Then
                KTextBoxName.Text = localGame.Name
                KTextBoxTitleSimple.Text = localGame.Name
            End If
            ' The simple-view title label is refreshed even when the name is locked, so it always
            ' shows localGame.Name.
            KlblSimpleTitle.Text = localGame.Name


            'Description
            If LockDescription.State = LockState.Open Then
                KTextBoxDesc.Text = localGame.Description
                KLblSimpleDescription.Text = localGame.Description
            End If

            'ReleaseDate
            If LockReleaseDate.State = LockState.Open Then
                ' The DateTimePicker raises an exception for a date outside its MinDate to MaxDate
                ' range. That exception lands in the Catch below.
                KDateTimeRelease.Value = localGame.ReleaseDate
                KLblSimpleRelDate.Text = localGame.ReleaseDate.ToString
            End If

            'Platform
            If LockPlatform.State = LockState.Open Then
                'System
                Dim platformtext As String = DataManager.Instance.AnalyzePlatformSynonyms(localGame.PlatformText)
                ' Clearing the selection first lets the Text assignment show the platform name
                ' even when it matches no list item. The synonym mapping changes only the
                ' displayed text, while localGame.PlatformText keeps the provider's value.
                KComboboxPlatforms.SelectedIndex = -1
                KComboboxPlatforms.Text = platformtext
            End If

            'Publisher
            If LockPublisher.State = LockState.Open Then
                'Publisher
                KComboBoxPublishers.SelectedIndex = -1
                KComboBoxPublishers.Text = localGame.PublisherText
            End If

            'Developer
            If LockDeveloper.State = LockState.Open Then
                'Developer
                KComboboxDevelopers.SelectedIndex = -1
                KComboboxDevelopers.Text = localGame.DeveloperText
            End If

            'Genre
            If LockGenre.State = LockState.Open Then
                'Reset selection
                For i = 0 To KCheckListGenres.Items.Count - 1
                    ' All genres are unchecked first, so only the genres from this result end up
                    ' checked.
                    KCheckListGenres.SetItemChecked(i, False)
                Next

                ' GenreText is split on commas and each part is trimmed. A part matches a list
                ' item when it equals the item's ShortText or appears in the Keywords of the
                ' item's Genre tag. For example, "Action, RPG" is checked against "Action" and
                ' then "RPG".
                If Not String.IsNullOrEmpty(localGame.GenreText) Then
                    Dim f = 0
                    Dim Found As Boolean = False
                    Dim IDsList As New List(Of Integer)

                    ' IDsList is not reset between parts, so indexes found for earlier parts are
                    ' simply checked again.
                    For Each s As String In localGame.GenreText.Split(","c)
                        f = 0
                        Found = False

                        For Each gelt As KryptonListItem In KCheckListGenres.Items
                            'Its name or one of its keywords matches this genre... ok, we'll keep it
                            If gelt.ShortText = s.Trim OrElse CType(gelt.Tag, Genre).Keywords.Contains(s.Trim) Then
                                ' f counts items in step with the For Each loop, because
                                ' SetItemChecked needs an index rather than the item itself.
                                IDsList.Add(f)
                                Found = True
                            End If

                            f = f + 1
                        Next
                        For p As Integer = 0 To IDsList.Count - 1
                            KCheckListGenres.SetItemChecked(IDsList.Item(p), True)
                        Next

                        ' An unmatched part is appended as a new checked genre, so later parts can
                        ' match it. For example, "Puzzle, Puzzle" adds one new item, and the
                        ' second part finds it by ShortText.
                        If Not Found Then
                            'else, add a new item to our list
                            KCheckListGenres.Items.Add(New KryptonListItem(s.Trim) With {.Tag = New Genre(s.Trim)})
                            KCheckListGenres.SetItemChecked(KCheckListGenres.Items.Count - 1, True)
                        End If

                    Next
                End If

            End If

            'cover
            If LockCover.State = LockState.Open Then
                If localGame.CoverPicture Is Nothing Then
                    ' With no cover bytes, a placeholder box is shown. The French image is used
                    ' when the UI language is "fr", and the English image for any other language.
                    If LangManager.Instance.GetTwoLetterISOLanguageName = "fr" Then
                        KSimpleCover.Image = My.Resources.dvdbox_empty_fr
                        KPictureBoxFrontCover.Image = My.Resources.dvdbox_empty_fr
                    Else
                        KSimpleCover.Image = My.Resources.dvdbox_empty_en
                        KPictureBoxFrontCover.Image = My.Resources.dvdbox_empty_en
                    End If

                Else
                    ' The same bytes are decoded twice, so each picture box gets its own copy
                    ' resized to its size.
                    Using mstream As New MemoryStream(localGame.CoverPicture)
                        KPictureBoxFrontCover.Image = PublicFcts.GetResizedImage(Bitmap.FromStream(mstream), KPictureBoxFrontCover.Width, KPictureBoxFrontCover.Height)
                        ' The first Bitmap.FromStream has already read the stream, so it is
                        ' rewound before the second decode.
                        mstream.Position = 0
                        KSimpleCover.Image = PublicFcts.GetResizedImage(Bitmap.FromStream(mstream), KSimpleCover.Width, KSimpleCover.Height)
                    End Using

                End If
            End If


            'and the backdrop
            If LockBackdrop.State = LockState.Open Then
                If localGame.BackDropPicture Is Nothing Then
                    ' With no backdrop data, the picture box is cleared instead of showing a
                    ' placeholder.
                    KPictBoxBackdrop.Image = Nothing
                Else
                    Using mstream As New MemoryStream(localGame.BackDropPicture)
                        KPictBoxBackdrop.Image = PublicFcts.GetResizedImage(Bitmap.FromStream(mstream), KPictBoxBackdrop.Width, KPictBoxBackdrop.Height)
                    End Using
                End If
            End If

            KLinkLblSeeGame.Visible = True
            ' The link text combines the translated object name with the provider's readable name.
            KLinkLblSeeGame.Text = String.Format(LangManager.Instance.GetString("GameEditorSeeOnWebsite"), DataManager.Instance.GetTranslatedObject, readableProvider)
            ' Only the see-game link and remove button for the provider just used are enabled.
            ' Buttons for other providers keep their current state.
            Select Case chosenProvider
                Case GameProviders.GIANTBOMB
                    KLinkSeeGameGiantBomb.Enabled = True
                    RemoveGiantBombLink.Enabled = True
                Case GameProviders.STEAM
                    KLinkSeeGameSteam.Enabled = True
                    RemoveSteamLink.Enabled = True
                Case GameProviders.THEGAMESDB
                    KLinkSeeGameGamesDB.Enabled = True
                    RemoveGamesDBLink.Enabled = True
                Case GameProviders.IGDB
                    KLinkSeeGameIGDB.Enabled = True
                    RemoveIGDBLink.Enabled = True
            End Select

            UpdateStatus("")
            ' The loading indicator is switched off only on success. On failure, the Catch sets
            ' the taskbar to the Error state instead.
            ToogleLoadingCircleAndTaskbar(False)

            KBtnSave.Enabled = True

        Catch ex As Exception
            If TaskbarManager.IsPlatformSupported Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Error)
            End If
            KryptonMessageBox.Show(ex.Message, LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            KBtnSave.Enabled = True
        End Try

    End Function


#End Region
End Class
