' Backs the game editor dialog, which turns the values in its controls into a game record and
' saves it. The save handler copies each field into the working copy `localGame` and resolves
' platform, publisher, developer, store, format and genre names to ids, creating entries that do
' not exist yet. In add mode it then creates a new game. In edit mode it copies the working copy
' onto `realGame` and updates it. The other handlers keep related controls in step with each other
' and with `localGame`: the provider choice, picture previews, field locks, external links, DLC
' parent selection and the simple/detailed page switch, which the `_FormInitialized` flag holds
' back while the form is being set up.
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports ComponentFactory.Krypton.Toolkit
Imports CollectionXT.Data
Imports CollectionXT.Parsers
Imports CollectionXT.Parsers.IGDB
Imports CollectionXT.Parsers.Providers
Imports CollectionXT.Parsers.TheGamesDB
Imports System.Net
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports JDHSoftware.Krypton.Toolkit

Partial Public Class GameEditorForm
    Inherits ComponentFactory.Krypton.Toolkit.KryptonForm

#Region "Private fields"

#End Region
#Region "Methods"

#Region "GUI Events"

    Private Sub KBtnSave_Click(sender As Object, e As EventArgs) Handles KBtnSave.Click

        ' The simple page has its own title box, so when it is showing, its text becomes the name
        ' before the required-title check below.
        If KryptonNavigatorMode.SelectedPage Is KryptonPageSimple Then KTextBoxName.Text = KTextBoxTitleSimple.Text
        If String.IsNullOrEmpty(KTextBoxName.Text) Then
            KryptonMessageBox.Show(LangManager.Instance.GetString("ErrorMissingGameTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Holds the result of each Exists lookup below, where -1 means no match and any other
        ' value is the id of the existing entry.
        Dim [iF] As Integer = -1

        localGame.Name = KTextBoxName.Text
        localGame.Description = KTextBoxDesc.Text

        ' A date picker that is unchecked stores Nothing, so "no date" is kept apart from any real
        ' date value.
        If KDateTimeRelease.Checked Then
            localGame.ReleaseDate = KDateTimeRelease.Value
        Else
            localGame.ReleaseDate = Nothing
        End If

        If KDateTimePurchase.Checked Then
            localGame.PurchaseDate = KDateTimePurchase.Value
        Else
            localGame.PurchaseDate = Nothing
        End If

        If KDateTimeStartPlay.Checked Then
            localGame.StartDate = KDateTimeStartPlay.Value
        Else
            localGame.StartDate = Nothing
        End If

        If KDateTimeEndPlay.Checked Then
            localGame.EndDate = KDateTimeEndPlay.Value
        Else
            localGame.EndDate = Nothing
        End If

        ' The collection radio decides ownership, so an unchecked collection radio (wishlist mode)
        ' saves the game as not purchased.
        localGame.IsPurchased = KRadioCollection.Checked
        'Platform
        If Not String.IsNullOrEmpty(KComboboxPlatforms.Text) Then
            'insert the related usgestion if needed
            [iF] = DataManager.Instance.ExistsPlatform(New Platform(KComboboxPlatforms.Text))
            ' This is lookup-or-create. For example, a typed platform that matches nothing creates
            ' a new Platform and stores its Id as read after CreateItem. A match stores the
            ' returned id. Empty text stores -1. The same pattern repeats for publisher,
            ' developer, store, genre and format.
            If [iF] = -1 Then
                Dim item As New Platform(KComboboxPlatforms.Text)
                DataManager.Instance.CreatePlatform(item)
                localGame.IdPlatform = item.Id
            Else
                localGame.IdPlatform = [iF]
            End If
        Else
            localGame.IdPlatform = -1
        End If
        'Publisher
        If Not String.IsNullOrEmpty(KComboBoxPublishers.Text) Then
            [iF] = DataManager.Instance.ExistsPublisher(New Publisher(KComboBoxPublishers.Text))
            If [iF] = -1 Then
                Dim item As New Publisher(KComboBoxPublishers.Text)
                DataManager.Instance.CreatePublisher(item)
                localGame.IdPublisher = item.Id
            Else
                localGame.IdPublisher = [iF]
            End If
        Else
            localGame.IdPublisher = -1
        End If
        'Developer
        If Not String.IsNullOrEmpty(KComboboxDevelopers.Text) Then
            [iF] = DataManager.Instance.ExistsDeveloper(New Developer(KComboboxDevelopers.Text))
            If [iF] = -1 Then
                Dim item As New Developer(KComboboxDevelopers.Text)
                DataManager.Instance.CreateDeveloper(item)
                localGame.IdDeveloper = item.Id
            Else
                localGame.IdDeveloper = [iF]
            End If
        Else
            localGame.IdDeveloper = -1
        End If

        localGame.WishlistPriority = KComboBoxWishlistPriority.SelectedValue
        localGame.Status = KComboBoxStatus.SelectedValue

        'Store
        If Not String.IsNullOrEmpty(KComboBoxStore.Text) Then
            [iF] = DataManager.Instance.ExistsStore(New Store(KComboBoxStore.Text))
            If [iF] = -1 Then
                Dim item As New Store(KComboBoxStore.Text)
                DataManager.Instance.CreateStore(item)
                localGame.IdStore = item.Id
            Else
                localGame.IdStore = [iF]
            End If
        Else
            localGame.IdStore = -1
        End If

        localGame.InitialPrice = KNumericUpDownInitPrice.Value
        localGame.PurchasePrice = KNumericUpDownPurchasePrice.Value
        localGame.LowestPrice = KNumericUpDownLowestPrice.Value
        ' Hours and minutes come from two numeric boxes. For example, 2 and 30 give a TimeSpan
        ' whose TotalHours is 2.5, and that value is passed to both price calculations below.
        localGame.TimePlayed = New TimeSpan(Convert.ToInt32(KTimePlayedHours.Value), Convert.ToInt32(KTimePlayedMinutes.Value), 0)
        ' Both derived values are recomputed on every save from the purchase price, the hours
        ' played and the purchased flag, so they never keep stale figures from an earlier save.
        localGame.Profitability = DataManager.Instance.GetProfitability(localGame.PurchasePrice, localGame.TimePlayed.TotalHours, localGame.IsPurchased)
        localGame.PricePerHour = DataManager.Instance.GetPricePerHour(localGame.PurchasePrice, localGame.TimePlayed.TotalHours, localGame.IsPurchased)
        localGame.Rating = Convert.ToInt32(RatingBar1.Rate)

        If localGame.CoverPicture IsNot Nothing Then
            ' A picture that is present but still carries the placeholder id or an empty id gets a
            ' fresh Guid. A picture that is absent gets the placeholder id. After this, a stored
            ' picture never shares the placeholder id, and the same rule follows for the platform
            ' cover and the backdrop.
            If localGame.IdCoverPicture = New Guid(StaticInfos.NOPICTUREGUID) Or localGame.IdCoverPicture = Guid.Empty Then
                localGame.IdCoverPicture = Guid.NewGuid
            End If
        Else
            localGame.IdCoverPicture = New Guid(StaticInfos.NOPICTUREGUID) 'Unknown Cover Guid
        End If

        If localGame.CoverPicturePfDependent IsNot Nothing Then
            If localGame.IdCoverPicturePfDependent = New Guid(StaticInfos.NOPICTUREGUID) Or localGame.IdCoverPicturePfDependent = Guid.Empty Then
                localGame.IdCoverPicturePfDependent = Guid.NewGuid
            End If
        Else
            localGame.IdCoverPicturePfDependent = New Guid(StaticInfos.NOPICTUREGUID) 'Unknown Cover Guid
        End If

        If localGame.BackDropPicture IsNot Nothing Then
            If localGame.IdBackDropPicture = New Guid(StaticInfos.NOPICTUREGUID) Or localGame.IdBackDropPicture = Guid.Empty Then
                localGame.IdBackDropPicture = Guid.NewGuid
            End If
        Else
            localGame.IdBackDropPicture = New Guid(StaticInfos.NOPICTUREGUID) 'Unknown Cover Guid
        End If
        localGame.Comments = KRichTextBoxComments.Text
        localGame.CDKey = KTextBoxCDKey.Text

        'tags
        localGame.Tags.Clear()
        ' Tags are rebuilt from scratch from the checked items, each of which carries its Tag
        ' object in the item's Tag property, so unchecked tags drop out.
        For Each currentCheckedData As KryptonListItem In KCheckedListBoxTags.CheckedItems
            localGame.Tags.Add(DirectCast(currentCheckedData.Tag, Tag))
        Next

        'genres
        localGame.Genres.Clear()
        For Each currentCheckedData As KryptonListItem In KCheckListGenres.CheckedItems
            ' Genres are matched by the item's ShortText, and unknown names are created on the
            ' fly, the same way as the single-value lookups above.
            [iF] = DataManager.Instance.ExistsGenre(New Genre(currentCheckedData.ShortText))
            If [iF] = -1 Then
                Dim item As New Genre(currentCheckedData.ShortText)
                DataManager.Instance.CreateGenre(item)
                localGame.Genres.Add(item)
            Else
                localGame.Genres.Add(DataManager.Instance.GetGenre([iF]))
            End If
        Next

        ' This check runs after the lookups above, so any platform, publisher, developer, store or
        ' genre created earlier in this handler stays created even when the save stops here.
        If KCheckBoxDLC.Checked Then
            If KComboBoxDLCParent.SelectedValue Is Nothing Then
                KryptonMessageBox.Show("Please choose a parent game For this DLC")
                Exit Sub
            End If
            ' SelectedValue is the parent game's Id, because the DLC checkbox handler binds the
            ' list with ValueMember "Id".
            localGame.IdDLC = KComboBoxDLCParent.SelectedValue
        Else
            localGame.IdDLC = -1
        End If

        'ESD
        localGame.ESD = KComboBoxESD.SelectedValue

        'Format
        If Not String.IsNullOrEmpty(KComboBoxFormat.Text) Then
            [iF] = DataManager.Instance.ExistsFormat(New Format(KComboBoxFormat.Text))
            If [iF] = -1 Then
                Dim item As New Format(KComboBoxFormat.Text)
                DataManager.Instance.CreateFormat(item)
                localGame.IdFormat = item.Id
            Else
                localGame.IdFormat = [iF]
            End If
        Else
            localGame.IdFormat = -1
        End If

        localGame.ExecutablePath = KTextBoxExecutable.Text

        ' An add asks the user to confirm when games with the same name already exist, with the
        ' count shown in the message. Answering No returns without creating anything and leaves
        ' the dialog open.
        If mTypeBehaviour = EditAddType.ADD Then
            'Does a game with same name/version are already in DB ?
            If DataManager.Instance.CountGameFromName(localGame.Name) > 0 Then
                Dim msg = String.Format(LangManager.Instance.GetString("NewGameSameNameConfirmation"), DataManager.Instance.CountGameFromName(localGame.Name).ToString, localGame.Name)
                If KryptonMessageBox.Show(msg, LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    DataManager.Instance.CreateGame(localGame)
                Else
                    Exit Sub
                End If
            Else
                DataManager.Instance.CreateGame(localGame)
            End If
        ElseIf mTypeBehaviour = EditAddType.EDIT Then
            'apply the changed modifications
            realGame.Name = localGame.Name
            ' Edit mode copies the fields one by one onto `realGame`, so that object is what gets
            ' updated, and references held elsewhere to it see the new values. Sync fields such as
            ' IsDirty, USN and RemoteGuid are carried over from the working copy as well.
            realGame.Description = localGame.Description
            realGame.ReleaseDate = localGame.ReleaseDate
            realGame.PurchaseDate = localGame.PurchaseDate
            realGame.PurchasePrice = localGame.PurchasePrice
            realGame.CoverPicturePfDependent = localGame.CoverPicturePfDependent
            realGame.IdCoverPicturePfDependent = localGame.IdCoverPicturePfDependent
            realGame.BackDropPicture = localGame.BackDropPicture
            realGame.IdBackDropPicture = localGame.IdBackDropPicture
            realGame.CoverPicture = localGame.CoverPicture
            realGame.IdCoverPicture = localGame.IdCoverPicture
            realGame.TimePlayed = localGame.TimePlayed
            realGame.InitialPrice = localGame.InitialPrice
            realGame.LowestPrice = localGame.LowestPrice
            realGame.IdPublisher = localGame.IdPublisher
            realGame.IdPlatform = localGame.IdPlatform
            realGame.IdDeveloper = localGame.IdDeveloper
            realGame.Rating = localGame.Rating
            realGame.WishlistPriority = localGame.WishlistPriority
            realGame.IdStore = localGame.IdStore
            realGame.Comments = localGame.Comments
            realGame.IsDirty = localGame.IsDirty
            realGame.USN = localGame.USN
            realGame.RemoteGuid = localGame.RemoteGuid
            realGame.IdDLC = localGame.IdDLC
            realGame.CDKey = localGame.CDKey
            realGame.Genres = localGame.Genres
            realGame.Tags = localGame.Tags
            realGame.PriceHistory = localGame.PriceHistory
            realGame.Status = localGame.Status
            realGame.Profitability = localGame.Profitability
            realGame.PricePerHour = localGame.PricePerHour
            realGame.ESD = localGame.ESD
            realGame.IdSteam = localGame.IdSteam
            realGame.IdTheGamesDB = localGame.IdTheGamesDB
            realGame.IdGiantBomb = localGame.IdGiantBomb
            realGame.UrlGiantBomb = localGame.UrlGiantBomb
            realGame.IdIGDB = localGame.IdIGDB
            realGame.UrlIGDB = localGame.UrlIGDB
            realGame.IdAmazon = localGame.IdAmazon
            realGame.ExecutablePath = localGame.ExecutablePath
            realGame.ExecutableParameters = localGame.ExecutableParameters
            realGame.IdFormat = localGame.IdFormat
            realGame.IsPurchased = localGame.IsPurchased
            realGame.IdXbox = localGame.IdXbox
            realGame.StartDate = localGame.StartDate
            realGame.EndDate = localGame.EndDate
            DataManager.Instance.UpdateGame(realGame)
            'add or update a new game or update existing game
        End If

        ' In bulk add mode the form clears itself and starts a fresh `localGame` so the next game
        ' can be typed straight away. Because DialogResult is not set, the dialog stays open.
        ' Otherwise, setting it to OK closes the modal dialog.
        If (mTypeBehaviour = EditAddType.ADD AndAlso ButtonSpecBulk.Checked = CheckState.Checked) Then
            KlblStatus.Visible = True
            KlblStatus.Text = LangManager.Instance.GetString("GameEditorFormGameAdded")
            localGame = New Game
            KTextBoxTitleSimple.TextBox.Clear()
            KLinkLblSeeGame.Visible = False
            KTextBoxName.TextBox.Clear()
            KTextBoxDesc.TextBox.Clear()
            KDateTimeRelease.Checked = False
            KDateTimePurchase.Checked = False
            KComboboxPlatforms.SelectedIndex = -1
            KComboBoxPublishers.SelectedIndex = -1
            KComboboxDevelopers.SelectedIndex = -1
            ' Index 3 of the wishlist priority list is the default for a new bulk entry.
            KComboBoxWishlistPriority.SelectedIndex = 3
            KComboBoxStore.SelectedIndex = -1
            KTextBoxCDKey.TextBox.Clear()
            KPictureBoxFrontCover.Image = Nothing
            KNumericUpDownInitPrice.Value = 0
            KNumericUpDownPurchasePrice.Value = 0
            KNumericUpDownLowestPrice.Value = 0
            RatingBar1.Rate = 5
            KComboBoxESD.SelectedValue = 0
            KComboBoxFormat.SelectedIndex = -1
            KTextBoxExecutable.TextBox.Clear()
            KRadioWishlist.Checked = True
            Exit Sub
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Shows the chosen metadata provider in two places: a 16-pixel icon on the web update button
    ''' and a logo resized to fit the provider picture box. Any other provider value falls back to a
    ''' generic icon and an empty picture box.
    ''' </summary>
    Private Sub UpdateProviderPictures()
        Select Case mLocalProvider
            Case GameProviders.TheGamesDB
                KDropBtnWebUpdate.Values.Image = My.Resources.TheGamesDB_16
                PictureBoxProvider.Image = PublicFcts.GetResizedImage(My.Resources.TheGamesDB, PictureBoxProvider.Width, PictureBoxProvider.Height)
            Case GameProviders.GiantBomb
                KDropBtnWebUpdate.Values.Image = My.Resources.GiantBomb_16
                PictureBoxProvider.Image = PublicFcts.GetResizedImage(My.Resources.GiantBomb, PictureBoxProvider.Width, PictureBoxProvider.Height)
            Case GameProviders.IGDB
                KDropBtnWebUpdate.Values.Image = My.Resources.IGDB_16
                PictureBoxProvider.Image = PublicFcts.GetResizedImage(My.Resources.igdb_logo, PictureBoxProvider.Width, PictureBoxProvider.Height)
            Case Else
                KDropBtnWebUpdate.Values.Image = My.Resources.earth
                PictureBoxProvider.Image = Nothing
        End Select
    End Sub

    Private Sub KBtnCancel_Click(sender As Object, e As EventArgs) Handles KBtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Choosing a provider from the context menu only changes `mLocalProvider` and the pictures. No
    ''' lookup runs here.
    ''' </summary>
    Private Sub KCtxMenuItemTheGamesDB_Click(sender As Object, e As EventArgs) Handles KCtxMenuItemTheGamesDB.Click
        mLocalProvider = GameProviders.TheGamesDB
        UpdateProviderPictures()
    End Sub

    Private Sub KCtxMenuItemGiantBomb_Click(sender As Object, e As EventArgs) Handles KCtxMenuItemGiantBomb.Click
        mLocalProvider = GameProviders.GiantBomb
        UpdateProviderPictures()
    End Sub

    Private Sub KCtxMenuItemIGDB_Click(sender As Object, e As EventArgs) Handles KCtxMenuItemIGDB.Click
        mLocalProvider = GameProviders.IGDB
        UpdateProviderPictures()
    End Sub

#End Region
    ''' <summary>
    ''' Returns a display name for a provider, and a localized placeholder string for any value not
    ''' listed.
    ''' </summary>
    Private Function GetReadableProvider(provider As GameProviders) As String
        Select Case provider
            Case GameProviders.TheGamesDB
                Return "TheGamesDB.net"
            Case GameProviders.GiantBomb
                Return "GiantBomb"
            Case GameProviders.IGDB
                Return "IGDB"
            Case Else
                Return LangManager.Instance.GetString("UnknownProvider")
        End Select
    End Function
    ''' <summary>
    ''' Starts or stops the loading circle together with the taskbar's indeterminate progress. The
    ''' taskbar calls are skipped on systems where the platform check reports no taskbar support.
    ''' </summary>
    Private Sub ToogleLoadingCircleAndTaskbar(onoff As Boolean)
        LoadingCircle1.Active = onoff
        LoadingCircle1.Visible = onoff
        If TaskbarManager.IsPlatformSupported Then
            If onoff Then
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.Indeterminate)
            Else
                TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
            End If
        End If
    End Sub
    Private Sub UpdateStatus(text As String)
        KlblStatus.Text = text
    End Sub

    ''' <summary>
    ''' Decodes the stored bytes and shows them in a modal preview window. Both the window and the
    ''' image are disposed after it closes. Nothing happens when the bytes are Nothing, for example
    ''' when no picture was ever set.
    ''' </summary>
    Private Sub PreviewPicture(imgByte() As Byte)
        If Not IsNothing(imgByte) Then
            Dim currentImg As Image
            Using ms As MemoryStream = New MemoryStream(imgByte)
                currentImg = Image.FromStream(ms)
            End Using
            Dim picturePreview As New PreviewPictureForm(currentImg)
            picturePreview.ShowDialog()
            picturePreview.Dispose()
            currentImg.Dispose()
        End If
    End Sub

    Private Sub PictureBoxZoom_Click(sender As Object, e As EventArgs) Handles PictureBoxZoom.Click
        PreviewPicture(localGame.CoverPicture)
    End Sub

    Private Sub PictureBoxZoomPfCover_Click(sender As Object, e As EventArgs) Handles PictureBoxZoomPfCover.Click
        PreviewPicture(localGame.CoverPicturePfDependent)
    End Sub

    Private Sub PictureBoxZoomBackDrop_Click(sender As Object, e As EventArgs) Handles PictureBoxZoomBackDrop.Click
        PreviewPicture(localGame.BackDropPicture)
    End Sub

    ''' <summary>
    ''' Only the front cover is cleared here. On the next save, the null bytes give the cover the
    ''' placeholder id.
    ''' </summary>
    Private Sub PictureBoxReset_Click(sender As Object, e As EventArgs) Handles PictureBoxReset.Click
        localGame.CoverPicture = Nothing
        KPictureBoxFrontCover.Image = Nothing
    End Sub

    ''' <summary>
    ''' A single button toggles every field lock between Lock and Open. The next state depends only
    ''' on `allLock`, so locks changed one by one are overwritten together with the rest.
    ''' </summary>
    Private Sub KryptonBtnAllLocks_Click(sender As Object, e As EventArgs) Handles KryptonBtnAllLocks.Click
        If allLock = LockState.Lock Then
            allLock = LockState.Open
        Else
            allLock = LockState.Lock
        End If
        LockName.State = allLock
        LockDescription.State = allLock
        LockReleaseDate.State = allLock
        LockPurchaseDate.State = allLock
        LockPlatform.State = allLock
        LockDeveloper.State = allLock
        LockPublisher.State = allLock
        LockStore.State = allLock
        LockGenre.State = allLock
        LockInitialPrice.State = allLock
        LockPurchasePrice.State = allLock
        LockCurrentPrice.State = allLock
        LockTimePlayed.State = allLock
        LockRating.State = allLock
        LockCover.State = allLock
        LockBackdrop.State = allLock
    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect. Any other drag shows the no-drop cursor and does not
    ''' raise DragDrop.
    ''' </summary>
    Private Sub KDetailsPageMain_DragEnter(sender As Object, e As DragEventArgs) Handles KDetailsPageMain.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub KDetailsPageMain_DragDrop(sender As Object, e As DragEventArgs) Handles KDetailsPageMain.DragDrop
        Try
            ' Only the first dropped file is used. Its bytes become the cover, and the same bytes
            ' are decoded twice so the detailed and simple cover boxes each get an image resized
            ' to their own size.
            Dim array() As String = e.Data.GetData(DataFormats.FileDrop)
            ' get file drop
            If array.Length > 0 And Not (array(0) Is Nothing) Then
                ' assuming you want the first file dragged onto the control
                localGame.CoverPicture = File.ReadAllBytes(array(0))
                Using ms As MemoryStream = New MemoryStream(localGame.CoverPicture)
                    KPictureBoxFrontCover.Image = PublicFcts.GetResizedImage(DirectCast(Image.FromStream(ms), Bitmap), KPictureBoxFrontCover.Width, KPictureBoxFrontCover.Height)
                    ' The first Image.FromStream read through the stream, so it is rewound before
                    ' the second decode.
                    ms.Position = 0
                    KSimpleCover.Image = PublicFcts.GetResizedImage(DirectCast(Image.FromStream(ms), Bitmap), KSimpleCover.Width, KSimpleCover.Height)
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until `_FormInitialized` is set, so page changes made during setup do not copy
    ''' titles. When the user switches pages, the lock and web update buttons show only on the
    ''' detailed page, and the title is carried across so both boxes hold the same text.
    ''' </summary>
    Private Sub KryptonNavigatorMode_SelectedPageChanged(sender As Object, e As EventArgs) Handles KryptonNavigatorMode.SelectedPageChanged
        If Me._FormInitialized = True Then
            Dim targetState As Boolean = KryptonNavigatorMode.SelectedPage Is KryptonPageDetailed
            KryptonNavigatorMode.SuspendLayout()
            KryptonBtnAllLocks.Visible = targetState
            KDropBtnWebUpdate.Visible = targetState
            KryptonNavigatorMode.ResumeLayout()
            If targetState = True Then
                KTextBoxName.TextBox.Focus()
                KTextBoxName.Text = KTextBoxTitleSimple.Text
            Else
                KTextBoxTitleSimple.TextBox.Focus()
                KTextBoxTitleSimple.Text = KTextBoxName.Text
            End If
        End If
    End Sub

    Private Sub KLinkLblSeeGame_LinkClicked(sender As Object, e As EventArgs) Handles KLinkLblSeeGame.LinkClicked
        ' Opens the provider's game details address with the system's default handler.
        Process.Start(_providerGameDetailsURL)
    End Sub

    ''' <summary>
    ''' Sets the check marks on the provider menu items to match the current provider each time the
    ''' menu opens.
    ''' </summary>
    Private Sub KCtxMenuWebUpdate_Opening(sender As Object, e As CancelEventArgs) Handles KCtxMenuWebUpdate.Opening
        KCtxMenuItemTheGamesDB.Checked = (mLocalProvider = GameProviders.TheGamesDB)
        KCtxMenuItemGiantBomb.Checked = (mLocalProvider = GameProviders.GiantBomb)
    End Sub

    ''' <summary>
    ''' Unchecking clears and disables the parent choice. Checking rebinds the list to games whose
    ''' IdDLC is below 1, sorted by name, and the save handler stores -1 there for games that are
    ''' not DLC.
    ''' </summary>
    Private Sub KCheckBoxDLC_CheckedChanged(sender As Object, e As EventArgs) Handles KCheckBoxDLC.CheckedChanged
        KComboBoxDLCParent.Enabled = KCheckBoxDLC.Checked
        If Not KComboBoxDLCParent.Enabled Then
            KComboBoxDLCParent.SelectedIndex = -1
        End If
        KLblParentGame.Enabled = KComboBoxDLCParent.Enabled
        If KCheckBoxDLC.Checked Then
            KComboBoxDLCParent.DataSource = (From x As Game In DataManager.Instance.PGameList Where x.IdDLC < 1 Order By x.Name).ToList
            KComboBoxDLCParent.DisplayMember = "Name"
            KComboBoxDLCParent.ValueMember = "Id"
        End If
    End Sub

    Private Sub KLinkSeeGameGiantBomb_LinkClicked(sender As Object, e As EventArgs) Handles KLinkSeeGameGiantBomb.LinkClicked
        Process.Start(Me.localGame.ProvideUrl(GameProviders.GiantBomb))
    End Sub

    Private Sub KLinkSeeGameGamesDB_LinkClicked(sender As Object, e As EventArgs) Handles KLinkSeeGameGamesDB.LinkClicked
        Process.Start(Me.localGame.ProvideUrl(GameProviders.TheGamesDB))
    End Sub

    ''' <summary>
    ''' A search link needs a name from either the working copy or the name box. When both are
    ''' empty, nothing opens.
    ''' </summary>
    Private Sub KLinkSeeGameAmazon_LinkClicked(sender As Object, e As EventArgs) Handles KLinkSeeGameAmazon.LinkClicked
        If String.IsNullOrEmpty(localGame.Name) And String.IsNullOrEmpty(KTextBoxName.Text) Then
            Exit Sub
        Else
            Process.Start(DataManager.Instance.GetAmazonSearchLink(localGame, KTextBoxName.Text))
        End If
    End Sub

    ''' <summary>
    ''' Removing a link clears the stored id and disables both the link and its remove button, so
    ''' neither acts on an empty id.
    ''' </summary>
    Private Sub RemoveGamesDBLink_Click(sender As Object, e As EventArgs) Handles RemoveGamesDBLink.Click
        localGame.IdTheGamesDB = ""
        RemoveGamesDBLink.Enabled = False
        KLinkSeeGameGamesDB.Enabled = False
    End Sub

    Private Sub RemoveGiantBombLink_Click(sender As Object, e As EventArgs) Handles RemoveGiantBombLink.Click
        localGame.IdGiantBomb = ""
        localGame.UrlGiantBomb = ""
        RemoveGiantBombLink.Enabled = False
        KLinkSeeGameGiantBomb.Enabled = False
    End Sub

    ''' <summary>
    ''' The two search links are enabled only while the name box has text, because both searches use
    ''' that text.
    ''' </summary>
    Private Sub KTextBoxName_TextChanged(sender As Object, e As EventArgs) Handles KTextBoxName.TextChanged
        KLinkSeeGameAmazon.Enabled = Not String.IsNullOrEmpty(KTextBoxName.Text)
        KLinkIsthereAnyDeal.Enabled = KLinkSeeGameAmazon.Enabled
    End Sub

    ''' <summary>
    ''' Clears any taskbar progress state when the form closes, so an indeterminate indicator
    ''' started by a lookup does not stay after the dialog is gone.
    ''' </summary>
    Private Sub GameEditorForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If TaskbarManager.IsPlatformSupported Then
            TaskbarManager.Instance.SetProgressState(TaskbarProgressBarState.NoProgress)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user browse for the game's executable, with the file filter limited to .exe files.
    ''' The chosen path is saved into ExecutablePath by the save handler.
    ''' </summary>
    Private Sub BtnSpecExecutableFind_Click(sender As Object, e As EventArgs) Handles BtnSpecExecutableFind.Click
        Dim browseFile As New OpenFileDialog With {
            .Filter = "Exe files (*.exe)|*.exe",
            .FilterIndex = 1
        }

        If browseFile.ShowDialog = DialogResult.OK Then
            KTextBoxExecutable.Text = browseFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Choosing the collection radio ticks the purchase date, and choosing the wishlist radio below
    ''' clears it. Both are held back until `_FormInitialized` is set, so loading an existing game
    ''' does not change its stored purchase date.
    ''' </summary>
    Private Sub KRadioCollection_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioCollection.CheckedChanged
        If Me._FormInitialized Then
            Dim radio As KryptonRadioButton = TryCast(sender, KryptonRadioButton)

            If radio IsNot Nothing Then
                If radio.Checked Then
                    KDateTimePurchase.Checked = True
                End If
            End If
        End If
    End Sub

    Private Sub KRadioWishlist_CheckedChanged(sender As Object, e As EventArgs) Handles KRadioWishlist.CheckedChanged
        If Me._FormInitialized Then
            Dim radio As KryptonRadioButton = TryCast(sender, KryptonRadioButton)

            If radio IsNot Nothing Then
                If radio.Checked Then
                    KDateTimePurchase.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub RemoveSteamLink_Click(sender As Object, e As EventArgs) Handles RemoveSteamLink.Click
        localGame.IdSteam = ""
        RemoveSteamLink.Enabled = False
        KLinkSeeGameSteam.Enabled = False
    End Sub

    Private Sub KLinkSeeGameSteam_LinkClicked(sender As Object, e As EventArgs) Handles KLinkSeeGameSteam.LinkClicked
        Process.Start(Me.localGame.ProvideUrl(GameProviders.Steam))
    End Sub

    Private Sub KLinkIsthereAnyDeal_LinkClicked(sender As Object, e As EventArgs) Handles KLinkIsthereAnyDeal.LinkClicked
        ' The name is URL-encoded so spaces and symbols are passed safely into the search query.
        Process.Start("https://isthereanydeal.com/#/search:" & WebUtility.UrlEncode(KTextBoxName.Text) & ";/scroll:%23gamelist")
    End Sub

    Private Sub PictureBoxLinkSteam_Click(sender As Object, e As EventArgs) Handles PictureBoxLinkSteam.Click
        ' The prompt starts with the current Steam id. An empty result leaves the id and the link
        ' buttons unchanged.
        Dim result As String = KryptonInputBox.Show("Please enter the Steam app id", "Steam ID", localGame.IdSteam)
        If Not String.IsNullOrEmpty(result) Then
            localGame.IdSteam = result
            KLinkSeeGameSteam.Enabled = True
            RemoveSteamLink.Enabled = True
        End If
    End Sub
    Private Sub RatingBar1_RateChanged_1(sender As Object, e As JDHSoftware.Krypton.Toolkit.RatingBar.RatingBarRateEventArgs) Handles RatingBar1.RateChanged
        ' Shows the new rating against the number of icons. For example, a rating of 4 on a
        ' five-icon bar shows "(4/5)".
        KLblRate.Text = String.Format("({0}/{1})", e.NewRate.ToString, RatingBar1.IconsCount.ToString)
    End Sub

    ''' <summary>
    ''' Both '.' and ',' become the current culture's decimal separator. With "," as the
    ''' separator, a typed "." is entered as ",".
    ''' </summary>
    Private Sub KNumericUpDownInitPrice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles KNumericUpDownInitPrice.KeyPress
        If e.KeyChar.Equals("."c) OrElse e.KeyChar.Equals(","c) Then
            ' Only the first character of the culture's separator is used. Under a culture whose
            ' separator is ".", a typed "," is entered as ".".
            e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToCharArray()(0)
        End If
    End Sub

#End Region


End Class
