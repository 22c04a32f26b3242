' Sets up the game editor when it opens, in either edit mode (from the existing game in localGame)
' or add mode (with a fresh Game). The load handler binds every lookup combo box and check list to
' lists from DataManager, then fills the controls from the game or sets defaults for a new one.
' Cover, platform-dependent cover and backdrop images are read from PNG files named by the game's
' picture GUIDs. After filling the controls it picks the starting detail tab and mode page, sets
' _FormInitialized, and calls the mode page-changed handler once for the page chosen.
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports CollectionXT.Data
Imports ComponentFactory.Krypton.Toolkit
Imports ImageListView
Imports Ini
Imports Newtonsoft.Json
Imports System.Net.Http
Imports CollectionXT.Parsers
Imports Microsoft.AppCenter.Crashes
Imports Microsoft.AppCenter.Analytics
Imports System.Xml.Serialization
Imports System.Data
Imports Newtonsoft.Json.Linq
Imports CollectionXT.JsonIGDB
Imports System.Windows.Forms.DataVisualization.Charting
Imports JDHSoftware.Krypton.Toolkit
Imports System.Globalization.CultureInfo
Imports ImageListView.Native


Partial Public Class GameEditorForm
    Inherits KryptonForm

    Private Sub GameEditorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The simple-page preview labels start empty; only the edit branch below fills them from
        ' the game.
        KlblSimpleTitle.Text = ""
        KLblSimpleRelDate.Text = ""
        KLblSimpleDescription.Text = ""

        ' The main details page is shown only for game collections and the book page only for book
        ' collections.
        KDetailsPageMain.Visible = (CollectionType = EnumCollectionType.Game)
        KPageBook.Visible = (CollectionType = EnumCollectionType.Book)

        Select Case CollectionType
            Case EnumCollectionType.Game

            Case EnumCollectionType.Book

            Case EnumCollectionType.BoardGame

        End Select

        ' The placeholder cover follows the UI language: French gets the French empty box, every
        ' other language the English one.
        If LangManager.Instance.GetTwoLetterISOLanguageName = "fr" Then
            KSimpleCover.Image = My.Resources.dvdbox_empty_fr
        Else
            KSimpleCover.Image = My.Resources.dvdbox_empty_en
        End If


        KTextBoxTitleSimple.TextBox.Select()

        KDateTimePurchase.CalendarTodayDate = DateTime.Now
        KDateTimeRelease.CalendarTodayDate = DateTime.Now

        ' The provider starts from the user's preferred provider in Options.
        mLocalProvider = Options.Instance.PreferredProvider

        ' The three price labels show the current UI culture's currency symbol, so prices read in
        ' local currency.
        KryptonLabel14.Text = System.Globalization.CultureInfo.CurrentUICulture.NumberFormat.CurrencySymbol
        KryptonLabel15.Text = KryptonLabel14.Text
        KryptonLabel18.Text = KryptonLabel14.Text

        ' The spinner takes its color from the active Krypton palette's label text so it matches
        ' the theme, and stays hidden until needed.
        LoadingCircle1.Color = KryptonManager.CurrentGlobalPalette.GetContentShortTextColor1(PaletteContentStyle.LabelNormalPanel, PaletteState.Normal)
        LoadingCircle1.NumberSpoke = 36
        LoadingCircle1.SpokeThickness = 1
        LoadingCircle1.InnerCircleRadius = 6
        LoadingCircle1.OuterCircleRadius = 7
        LoadingCircle1.RotationSpeed = 20
        LoadingCircle1.Visible = False

        ' Each item's Tag holds the entity Id and ValueMember is "Tag", so SelectedValue reads and
        ' writes Ids, as in the edit branch.
        KComboboxPlatforms.DataSource = DataManager.Instance.PPlatformList.OrderBy(Function(platform) platform.Name).Select(Function(x) New KryptonListItem(x.Name, "", x.Image) With {.Tag = x.Id}).ToList
        KComboboxPlatforms.DisplayMember = "ShortText"
        KComboboxPlatforms.ValueMember = "Tag"

        KComboBoxFormat.DataSource = DataManager.Instance.PFormatList.OrderBy(Function(gf) gf.Name).Select(Function(x) New KryptonListItem(x.Name, "", x.Image) With {.Tag = x.Id}).ToList
        KComboBoxFormat.DisplayMember = "ShortText"
        KComboBoxFormat.ValueMember = "Tag"


        ' Publishers and developers are bound as entity objects, with Id as the value and Name as
        ' the display text.
        KComboBoxPublishers.DataSource = DataManager.Instance.PPublisherList.OrderBy(Function(publisher) publisher.Name).ToList
        KComboBoxPublishers.DisplayMember = "Name"
        KComboBoxPublishers.ValueMember = "Id"

        KComboboxDevelopers.DataSource = DataManager.Instance.PDevelopersList.OrderBy(Function(dev) dev.Name).ToList
        KComboboxDevelopers.DisplayMember = "Name"
        KComboboxDevelopers.ValueMember = "Id"

        KComboBoxStore.DataSource = DataManager.Instance.PStoreList.OrderBy(Function(store) store.Name).Select(Function(x) New KryptonListItem(x.Name, "", x.Image) With {.Tag = x.Id}).ToList
        KComboBoxStore.DisplayMember = "ShortText"
        KComboBoxStore.ValueMember = "Tag"

        ' The priority items come from the localized enum: Item2 is the display text and Item1
        ' goes into Tag, and each item gets its priority icon.
        KComboBoxWishlistPriority.DataSource = PublicFcts.GetLocalizedEnum(Of WishListPriority)() _
            .Select(Function(x) New KryptonUltraComboBox.KryptonCheckedListItem(x.Item2, "", DataManager.Instance.GetPriorityImg(CType(x.Item1, WishListPriority)), CheckState.Unchecked) With {.Tag = x.Item1}).ToList()

        KComboBoxWishlistPriority.DisplayMember = "ShortText"
        KComboBoxWishlistPriority.ValueMember = "Tag"

        KComboboxPlatforms.DataSource = DataManager.Instance.PPlatformList.OrderBy(Function(platform) platform.Name).Select(Function(x) New KryptonListItem(x.Name, "", x.Image) With {.Tag = x.Id}).ToList
        KComboboxPlatforms.DisplayMember = "ShortText"
        KComboboxPlatforms.ValueMember = "Tag"

        KComboBoxStatus.DataSource = PublicFcts.GetLocalizedEnum(Of EnumGameStatus)().Select(Function(x) New KryptonListItem(x.Item2, "", DataManager.Instance.GetGameStatusImage(CType(x.Item1, EnumGameStatus))) With {.Tag = x.Item1}).ToList()

        KComboBoxStatus.ValueMember = "Tag"
        KComboBoxStatus.DisplayMember = "ShortText"

        ' ESD items are sorted by their localized text, not by enum order, so list positions
        ' differ between languages.
        KComboBoxESD.DataSource = PublicFcts.GetLocalizedEnum(Of ESD)() _
            .Select(Function(x) New KryptonListItem(x.Item2, "", DataManager.Instance.GetESDImage(x.Item1)) With {.Tag = x.Item1}) _
            .OrderBy(Function(a) a.ShortText).ToList()

        KComboBoxESD.ValueMember = "Tag"
        KComboBoxESD.DisplayMember = "ShortText"



        ' Each genre item keeps the Genre object in its Tag. The list is sorted by Title, and the
        ' edit branch relies on that same order when it checks items by index.
        For Each l As Genre In DataManager.Instance.PGenreList.OrderBy(Function(genre) genre.Title).ToList
            Dim checkListItem As New KryptonListItem(l.Title) With {.Tag = l}
            KCheckListGenres.Items.Add(checkListItem)
        Next

        For Each l As Tag In DataManager.Instance.PTagsList.OrderBy(Function(tag) tag.Name).ToList
            Dim checkListItem As New KryptonListItem(l.Name) With {.Tag = l}
            ' Each tag gets a 13x13 swatch filled with its BackColor. The Graphics and the brush
            ' are disposed, and the bitmap stays with the list item.
            Dim icon As New Bitmap(13, 13)

            Using g = Graphics.FromImage(icon)
                Using b = New SolidBrush(l.BackColor)
                    g.FillRectangle(b, 0, 0, icon.Width, icon.Height)
                End Using
            End Using
            checkListItem.Image = icon
            KCheckedListBoxTags.Items.Add(checkListItem)
        Next


        If mTypeBehaviour = EditAddType.EDIT Then

            KryptonHeaderForm1.Image = My.Resources.cd_edit_48
            ' The window title is the localized edit prefix followed by the game name, and the
            ' header copies it.
            Text = LangManager.Instance.GetString("GameEditorTitleEdit") & localGame.Name
            KryptonHeaderForm1.Title = Me.Text
            ButtonSpecBulk.Visible = False
            KlblSimpleTitle.Text = localGame.Name
            KLblSimpleRelDate.Text = localGame.ReleaseDate.ToString
            KLblSimpleDescription.Text = localGame.Description
            KTextBoxName.Text = localGame.Name
            KTextBoxTitleSimple.Text = localGame.Name
            KTextBoxDesc.Text = localGame.Description
            ' A release date equal to Nothing (the default Date) means no date was set. The picker
            ' then shows today unchecked, so it reads as empty.
            If localGame.ReleaseDate = Nothing Then
                KDateTimeRelease.Value = DateTime.Now
                KDateTimeRelease.Checked = False
            Else
                KDateTimeRelease.Value = localGame.ReleaseDate
                KDateTimeRelease.Checked = True
            End If
            If localGame.PurchaseDate = Nothing Then
                KDateTimePurchase.Value = DateTime.Now
                KDateTimePurchase.Checked = False
            Else
                KDateTimePurchase.Value = localGame.PurchaseDate
                KDateTimePurchase.Checked = True
            End If
            If localGame.StartDate = Nothing Then
                KDateTimeStartPlay.Value = DateTime.Now
                KDateTimeStartPlay.Checked = False
            Else
                KDateTimeStartPlay.Value = localGame.StartDate
                KDateTimeStartPlay.Checked = True
            End If

            If localGame.EndDate = Nothing Then
                KDateTimeEndPlay.Value = DateTime.Now
                KDateTimeEndPlay.Checked = False
            Else
                KDateTimeEndPlay.Value = localGame.EndDate
                KDateTimeEndPlay.Checked = True
            End If

            ' These selections match the game's stored Ids and enum values against the Tag values
            ' bound above.
            KComboboxPlatforms.SelectedValue = localGame.IdPlatform

            KComboboxDevelopers.SelectedValue = localGame.IdDeveloper
            KComboBoxPublishers.SelectedValue = localGame.IdPublisher

            ' SelectedValue is compared with each item's Tag, so the priority and ESD enums are
            ' passed as Integers here.
            KComboBoxWishlistPriority.SelectedValue = CInt(localGame.WishlistPriority)
            KComboBoxStore.SelectedValue = localGame.IdStore
            KComboBoxStatus.SelectedValue = localGame.Status



            KComboBoxESD.SelectedValue = CInt(localGame.ESD)
            KComboBoxFormat.SelectedValue = localGame.IdFormat

            ' Ids equal to the no-picture GUID skip the file lookup. A missing file, or an
            ' exception while reading it, leaves the current image in place.
            If localGame.IdCoverPicture <> New Guid(StaticInfos.NOPICTUREGUID) Then
                If File.Exists(PublicFcts.GetCoversFolder() & localGame.IdCoverPicture.ToString & ".png") Then
                    Try

                        ' The raw bytes are stored back on localGame, so the game object carries
                        ' the loaded cover.
                        localGame.CoverPicture = File.ReadAllBytes(PublicFcts.GetCoversFolder() & localGame.IdCoverPicture.ToString & ".png")
                        Using ms = New MemoryStream(localGame.CoverPicture)
                            KPictureBoxFrontCover.Image = PublicFcts.GetResizedImage(DirectCast(Image.FromStream(ms), Bitmap), KPictureBoxFrontCover.Width, KPictureBoxFrontCover.Height)
                            ' Image.FromStream has read the stream to its end, so Position is
                            ' reset to 0 before the second decode for the simple-page cover.
                            ms.Position = 0
                            KSimpleCover.Image = PublicFcts.GetResizedImage(DirectCast(Image.FromStream(ms), Bitmap), KSimpleCover.Width, KSimpleCover.Height)
                        End Using

                    Catch ex As Exception
                    End Try
                End If
            End If
            ' The platform-dependent cover uses the same folder and naming as the main cover, but
            ' fills only the detailed-page picture box.
            If localGame.IdCoverPicturePfDependent <> New Guid(StaticInfos.NOPICTUREGUID) Then
                If File.Exists(PublicFcts.GetCoversFolder() & localGame.IdCoverPicturePfDependent.ToString & ".png") Then
                    Try

                        localGame.CoverPicturePfDependent = File.ReadAllBytes(PublicFcts.GetCoversFolder() & localGame.IdCoverPicturePfDependent.ToString & ".png")
                        Using ms = New MemoryStream(localGame.CoverPicturePfDependent)
                            KPictureBoxPfDep.Image = PublicFcts.GetResizedImage(DirectCast(Image.FromStream(ms), Bitmap), KPictureBoxPfDep.Width, KPictureBoxPfDep.Height)
                        End Using

                    Catch ex As Exception
                    End Try
                End If
            End If
            ' Backdrops are read from their own folder; otherwise this works like the covers.
            If localGame.IdBackDropPicture <> New Guid(StaticInfos.NOPICTUREGUID) Then
                If File.Exists(PublicFcts.GetBackDropsFolder() & localGame.IdBackDropPicture.ToString & ".png") Then
                    Try

                        localGame.BackDropPicture = File.ReadAllBytes(PublicFcts.GetBackDropsFolder() & localGame.IdBackDropPicture.ToString & ".png")
                        Using ms = New MemoryStream(localGame.BackDropPicture)
                            KPictBoxBackdrop.Image = PublicFcts.GetResizedImage(DirectCast(Image.FromStream(ms), Bitmap), KPictBoxBackdrop.Width, KPictBoxBackdrop.Height)
                        End Using

                    Catch ex As Exception
                    End Try
                End If
            End If

            KNumericUpDownInitPrice.Value = localGame.InitialPrice
            KNumericUpDownPurchasePrice.Value = localGame.PurchasePrice
            KNumericUpDownLowestPrice.Value = localGame.LowestPrice

            With localGame.TimePlayed
                ' Total hours are split into whole hours and minutes. For example, 2.75 hours
                ' gives 2 hours, and 0.75 × 60 = 45 minutes.
                Dim totTime As Decimal = Convert.ToDecimal(.TotalHours)

                KTimePlayedHours.Value = Math.Truncate(totTime)
                KTimePlayedMinutes.Value = (totTime - Math.Truncate(totTime)) * 60
            End With

            RatingBar1.Rate = localGame.Rating
            KRichTextBoxComments.Text = localGame.Comments
            KTextBoxCDKey.Text = localGame.CDKey
            KRadioCollection.Checked = localGame.IsPurchased

            Dim i As Integer = 0
            ' Index i matches the list position only because this loop sorts PTagsList by Name
            ' exactly as the loop that filled KCheckedListBoxTags did. Contains decides each
            ' item's checked state from the game's own Tags collection.
            For Each l As Tag In DataManager.Instance.PTagsList.OrderBy(Function(tag) tag.Name).ToList

                KCheckedListBoxTags.SetItemChecked(i, localGame.Tags.Contains(l))
                i += 1
            Next

            i = 0
            ' The same index alignment applies to genres, which are sorted by Title in both loops.
            For Each l As Genre In DataManager.Instance.PGenreList.OrderBy(Function(genre) genre.Title).ToList
                KCheckListGenres.SetItemChecked(i, localGame.Genres.Contains(l))
                i += 1
            Next
            ' The parent-game controls start disabled. A game counts as DLC when IdDLC is greater
            ' than 0, and only then is its parent selected.
            KComboBoxDLCParent.Enabled = False
            KLblParentGame.Enabled = False

            KCheckBoxDLC.Checked = (localGame.IdDLC > 0)
            If localGame.IdDLC > 0 Then
                KComboBoxDLCParent.SelectedValue = localGame.IdDLC
            End If



            ' Each "see online" and "remove link" pair is enabled only when the game has an Id for
            ' that provider. Otherwise the controls keep their designer state.
            If Not String.IsNullOrEmpty(localGame.IdGiantBomb) Then
                KLinkSeeGameGiantBomb.Enabled = True
                RemoveGiantBombLink.Enabled = True
            End If
            If Not String.IsNullOrEmpty(localGame.IdTheGamesDB) Then
                KLinkSeeGameGamesDB.Enabled = True
                RemoveGamesDBLink.Enabled = True
            End If
            If Not String.IsNullOrEmpty(localGame.IdSteam) Then
                KLinkSeeGameSteam.Enabled = True
                RemoveSteamLink.Enabled = True
            End If
            If Not String.IsNullOrEmpty(localGame.IdIGDB) Then
                KLinkSeeGameIGDB.Enabled = True
                RemoveIGDBLink.Enabled = True
            End If
            KTextBoxExecutable.Text = localGame.ExecutablePath

            ' Loads the price history for the game being edited; this call is made only in edit
            ' mode.
            LoadPriceHistory()
        Else

            KryptonHeaderForm1.Image = My.Resources.cd_add_48
            KryptonHeaderForm1.Title = LangManager.Instance.GetString("GameEditorHeaderNew")
            Text = LangManager.Instance.GetString("GameEditorTitleNew")

            ' Add mode creates an empty Game so later code always has a localGame to write into.
            localGame = New Game()

            ButtonSpecBulk.Visible = True

            ' SelectedIndex -1 leaves these combo boxes with no selection, so the user must
            ' choose.
            KComboboxPlatforms.SelectedIndex = -1

            KComboBoxPublishers.SelectedIndex = -1
            KComboboxDevelopers.SelectedIndex = -1
            ' The wishlist priority defaults to the fourth item in the localized enum order.
            KComboBoxWishlistPriority.SelectedIndex = 3
            KComboBoxStore.SelectedIndex = -1

            ' Status and ESD default to the item whose Tag is 0.
            KComboBoxStatus.SelectedValue = 0


            RatingBar1.Rate = 5
            KCheckBoxDLC.Checked = False
            KComboBoxDLCParent.Enabled = False
            KLblParentGame.Enabled = False

            KComboBoxESD.SelectedValue = 0

            KLinkSeeGameGamesDB.Enabled = False
            RemoveGamesDBLink.Enabled = False
            KLinkSeeGameGiantBomb.Enabled = False
            RemoveGiantBombLink.Enabled = False
            KLinkSeeGameSteam.Enabled = False
            RemoveSteamLink.Enabled = False

            KComboBoxFormat.SelectedIndex = -1

            KRadioWishlist.Checked = True
        End If


        ' Runs after both branches, so it sees either the loaded game or the new one.
        UpdateProviderPictures()

        ' mDetailedPage chooses which detailed tab opens first. A value not listed here leaves the
        ' navigator's current page.
        Select Case mDetailedPage
            Case GameEditorDetailedPage.Main
                KNavigatorDetailed.SelectedPage = KDetailsPageMain
            Case GameEditorDetailedPage.Comments
                KNavigatorDetailed.SelectedPage = KDetailsPageComments
            Case GameEditorDetailedPage.Personal
                KNavigatorDetailed.SelectedPage = KDetailsPersonalPage
            Case GameEditorDetailedPage.PriceHistory
                KNavigatorDetailed.SelectedPage = KDetailedPriceHistory
        End Select

        ' The simple page opens only when adding in SIMPLE mode. Editing always opens the detailed
        ' page.
        If mTypeBehaviour = EditAddType.ADD AndAlso mMode = GameEditorMode.SIMPLE Then
            KryptonNavigatorMode.SelectedPage = KryptonPageSimple
        Else
            KryptonNavigatorMode.SelectedPage = KryptonPageDetailed
        End If

        ' The flag is set before the explicit handler call below, so that call runs with the form
        ' marked as initialized.
        _FormInitialized = True

        ' Calls the mode page-changed handler directly, so its setup also runs for the page chosen
        ' above.
        KryptonNavigatorMode_SelectedPageChanged(Me, EventArgs.Empty)
        ' Sends an App Center analytics event each time the editor loads.
        Analytics.TrackEvent("GameEditorForm")
    End Sub
End Class
