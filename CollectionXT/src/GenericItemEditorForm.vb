' Adds or edits one catalog item in a single dialog: a developer, publisher, store, platform,
' format, genre or tag. The constructor records the item kind and the mode, and in edit mode it
' keeps the object passed in. The Load handler shows only the panels that kind uses and fills them
' from that object. The Save handler copies the controls back into the same object, checks it, and
' hands it to DataManager to create or update, writing a PNG file for stores and platforms. The
' image menu and the keyword list handlers fill mImage and the keyword list, which Save reads
' later.
Imports ComponentFactory.Krypton.Toolkit

Public Class GenericItemEditorForm

    ''' <summary>
    ''' Selects the kind of item being edited; every Select Case in Load and Save branches on this
    ''' value.
    ''' </summary>
    Dim mTypeObject As EnumDataList
    ''' <summary>
    ''' ADD or EDIT. It decides whether Load fills the controls and whether Save calls a Create or
    ''' an Update method.
    ''' </summary>
    Dim mTypeBehaviour As EditAddType
    ''' <summary>
    ''' Only the field that matches mTypeObject is read or written on a given form instance; the
    ''' other item fields keep the empty objects made in the constructor.
    ''' </summary>
    Dim mPublisher As Publisher
    Dim mDeveloper As Developer
    Dim mStore As Store
    Dim mGenre As Genre
    Dim mPlatform As Platform
    Dim mTag As Tag
    ''' <summary>
    ''' Image that Save stores on a store or platform and writes to disk. In edit mode it starts as
    ''' the item's existing image, and the image menu replaces it with a 16 by 16 copy; if it stays
    ''' Nothing, Save clears the item's image.
    ''' </summary>
    Dim mImage As Image
    ''' <summary>
    ''' Set to True when a keyword is added or deleted.
    ''' </summary>
    Dim isKeywordChanged As Boolean
    Dim mFormat As Format

    ''' <summary>
    ''' In edit mode, o must be an instance of the class that matches typeObject, because CType
    ''' throws InvalidCastException on a mismatch. If it is Nothing, the Name or Title reads in Load
    ''' fail. In add mode o is ignored.
    ''' </summary>
    Public Sub New(typeObject As EnumDataList, typeBehaviour As EditAddType, Optional o As Object = Nothing)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        Me.AllowFormChrome = Options.Instance.UseFormChrome
        mTypeObject = typeObject
        mTypeBehaviour = typeBehaviour

        ' Every item field gets a fresh object first, so add mode, and the kinds not being edited,
        ' never hold Nothing.
        mPublisher = New Publisher
        mDeveloper = New Developer
        mStore = New Store
        mGenre = New Genre
        mPlatform = New Platform
        mFormat = New Format
        mTag = New Tag

        ' Only the field for the current kind is replaced, so Save writes the user's values into
        ' the object the caller passed.
        If mTypeBehaviour = EditAddType.EDIT Then
            Select Case mTypeObject
                Case EnumDataList.Developers
                    mDeveloper = CType(o, Developer)
                Case EnumDataList.Genres
                    mGenre = CType(o, Genre)
                Case EnumDataList.Platforms
                    mPlatform = CType(o, Platform)
                Case EnumDataList.Publishers
                    mPublisher = CType(o, Publisher)
                Case EnumDataList.Stores
                    mStore = CType(o, Store)
                Case EnumDataList.Tags
                    mTag = CType(o, Tag)
                Case EnumDataList.Formats
                    mFormat = CType(o, Format)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds the layout per kind. The name panel is always shown. The website panel appears for
    ''' developers, publishers, stores and platforms; the image panel for stores and platforms; the
    ''' color panel for platforms and tags; the custom combo only for formats; and the keywords page
    ''' for platforms and genres. Window and header texts come from LangManager, and edit headers
    ''' pass the item's name as the argument to String.Format.
    ''' </summary>
    Private Sub GenericItemEditorForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Select Case mTypeObject
            Case EnumDataList.Developers

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = True
                PanelImage.Visible = False
                PanelColor.Visible = False
                PanelCustom.Visible = False
                KPageKeywords.Visible = False

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("DeveloperNewTitleForm")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("DeveloperNewHeaderForm")
                    KryptonHeaderForm1.Image = My.Resources.developer_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("DeveloperEditTitleForm")
                    ' Edit mode also copies the name and website into the text boxes that Save
                    ' reads back.
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("DeveloperEditHeaderForm"), mDeveloper.Name)
                    KryptonHeaderForm1.Image = My.Resources.developer_edit_48
                    KTextBoxName.Text = mDeveloper.Name
                    KTextBoxURL.Text = mDeveloper.Website
                End If

            Case EnumDataList.Publishers

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = True
                PanelImage.Visible = False
                PanelColor.Visible = False
                PanelCustom.Visible = False
                KPageKeywords.Visible = False

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("PublisherNewTitleForm")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("PublisherNewHeaderForm")
                    KryptonHeaderForm1.Image = My.Resources.businessman2_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("PublisherEditTitleForm")
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("PublisherEditHeaderForm"), mPublisher.Name)
                    KryptonHeaderForm1.Image = My.Resources.businessman2_edit_48
                    KTextBoxName.Text = mPublisher.Name
                    KTextBoxURL.Text = mPublisher.Website
                End If

            Case EnumDataList.Stores

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = True
                PanelImage.Visible = True
                PanelColor.Visible = False
                PanelCustom.Visible = False
                KPageKeywords.Visible = False

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("StoreNewTitleForm")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("StoreNewHeaderForm")
                    KryptonHeaderForm1.Image = My.Resources.store_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("StoreEditTitleForm")
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("StoreEditHeaderForm"), mStore.Name)
                    KryptonHeaderForm1.Image = My.Resources.store_edit_48
                    KTextBoxName.Text = mStore.Name
                    KTextBoxURL.Text = mStore.Website
                    ' Clearing BackgroundImage leaves only the item's own image visible. Copying
                    ' it into mImage means a save with no new image keeps the current one. If this
                    ' branch is skipped, mImage stays Nothing and Save stores no image.
                    If mStore.Image IsNot Nothing Then
                        KPictureBox.Image = mStore.Image
                        KPictureBox.BackgroundImage = Nothing
                        mImage = mStore.Image
                    End If
                End If

            Case EnumDataList.Platforms

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = True
                PanelImage.Visible = True
                PanelColor.Visible = True
                PanelCustom.Visible = False
                KPageKeywords.Visible = True

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("PlatformEditorTitleNew")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("PlatformEditorHeaderNew")
                    KryptonHeaderForm1.Image = My.Resources.joystick_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("PlatformEditorTitleEdit")
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("PlatformEditorHeaderEdit"), mPlatform.Name)
                    KryptonHeaderForm1.Image = My.Resources.joystick_edit_48
                    KTextBoxName.Text = mPlatform.Name
                    ' Platforms keep their website in URL, not Website, and Save writes it back to
                    ' the same property.
                    KTextBoxURL.Text = mPlatform.URL
                    If mPlatform.Image IsNot Nothing Then
                        KPictureBox.Image = mPlatform.Image
                        KPictureBox.BackgroundImage = Nothing
                        mImage = mPlatform.Image
                    End If
                    ' The stored color preselects the color button, so saving without touching it
                    ' keeps the same color.
                    KryptonColorButton1.SelectedColor = mPlatform.Color
                    ' Null or empty keywords are not listed. Save rebuilds Keywords from the list
                    ' box, so such entries are dropped after an edit is saved.
                    If mPlatform.Keywords IsNot Nothing Then
                        For Each keyword As String In mPlatform.Keywords
                            If Not String.IsNullOrEmpty(keyword) Then
                                KListBoxKeywords.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonListItem(keyword))
                            End If
                        Next
                    End If
                End If

            Case EnumDataList.Formats

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = False
                PanelImage.Visible = False
                PanelColor.Visible = False
                PanelCustom.Visible = True
                KLblCustomCombo.Text = LangManager.Instance.GetString("GameFormatType")
                ' DropDownList lets the user pick only an existing entry, so SelectedValue always
                ' comes from the list when an entry is selected.
                KCustomComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                ' Each localized enum entry becomes a list item with Item2 as its display text, no
                ' long text, the image from GetGameFormatTypeImg, and the enum value Item1 in Tag.
                ' With ValueMember set to "Tag", SelectedValue reads and writes that value.
                KCustomComboBox.DataSource = PublicFcts.GetLocalizedEnum(Of EnumGameFormatType).Select(Function(x) New ComponentFactory.Krypton.Toolkit.KryptonListItem(x.Item2, "", DataManager.Instance.GetGameFormatTypeImg(x.Item1)) With {.Tag = x.Item1}).ToList
                KCustomComboBox.DisplayMember = "ShortText"
                KCustomComboBox.ValueMember = "Tag"
                KPageKeywords.Visible = False

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("FormatEditorTitleNew")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("FormatEditorHeaderNew")
                    KryptonHeaderForm1.Image = My.Resources.cd_blue_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("FormatEditorTitleEdit")
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("FormatEditorHeaderEdit"), mFormat.Name)
                    KryptonHeaderForm1.Image = My.Resources.cd_blue_edit_48
                    KTextBoxName.Text = mFormat.Name
                    ' Selects the entry whose Tag value equals the format's type converted to an
                    ' integer.
                    KCustomComboBox.SelectedValue = CInt(mFormat.Type)
                End If


            Case EnumDataList.Genres

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = False
                PanelImage.Visible = False
                PanelColor.Visible = False
                PanelCustom.Visible = False
                KPageKeywords.Visible = True

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("GenreNewTitleForm")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("GenreNewHeaderForm")
                    KryptonHeaderForm1.Image = My.Resources.masks_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("GenreEditTitleForm")
                    ' Genres keep their name in Title rather than Name, so the header and the name
                    ' box use Title.
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("GenreEditHeaderForm"), mGenre.Title)
                    KryptonHeaderForm1.Image = My.Resources.masks_edit_48
                    KTextBoxName.Text = mGenre.Title
                    If mGenre.Keywords IsNot Nothing Then
                        For Each keyword As String In mGenre.Keywords
                            If Not String.IsNullOrEmpty(keyword) Then
                                KListBoxKeywords.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonListItem(keyword))
                            End If
                        Next
                    End If
                End If

            Case EnumDataList.Tags

                ' Display fields
                PanelNameTitle.Visible = True
                PanelWebsite.Visible = False
                PanelImage.Visible = False
                PanelColor.Visible = True
                PanelCustom.Visible = False
                KPageKeywords.Visible = False

                If mTypeBehaviour = EditAddType.ADD Then
                    Me.Text = LangManager.Instance.GetString("TagEditorTitleNew")
                    KryptonHeaderForm1.Title = LangManager.Instance.GetString("TagEditorHeaderNew")
                    KryptonHeaderForm1.Image = My.Resources.tag_add_48
                Else
                    Me.Text = LangManager.Instance.GetString("TagEditorTitleEdit")
                    KryptonHeaderForm1.Title = String.Format(LangManager.Instance.GetString("TagEditorHeaderEdit"), mTag.Name)
                    KryptonHeaderForm1.Image = My.Resources.tag_edit_48
                    KTextBoxName.Text = mTag.Name
                    ' Only the background color is edited. Save derives the foreground from it.
                    KryptonColorButton1.SelectedColor = mTag.BackColor
                End If

        End Select

        ' Sends an analytics event named after this form each time the dialog loads, in both add
        ' and edit mode.
        Microsoft.AppCenter.Analytics.Analytics.TrackEvent("GenericItemEditorForm")

    End Sub

    ''' <summary>
    ''' Setting DialogResult closes a form shown with ShowDialog and returns Cancel to the caller.
    ''' Nothing is saved.
    ''' </summary>
    Private Sub KBtnCancel_Click(sender As Object, e As EventArgs) Handles KBtnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Every case follows the same order. It copies the control values into the item, requires a
    ''' non-empty name, and then either creates the item after a duplicate check (add) or updates it
    ''' directly (edit). Each refusal shows an error and leaves with Exit Sub, which skips the
    ''' DialogResult at the end and keeps the dialog open. The values are assigned before the
    ''' checks, so in edit mode the object already holds the typed text even when the save is
    ''' refused.
    ''' </summary>
    Private Sub KBtnSave_Click(sender As Object, e As EventArgs) Handles KBtnSave.Click

        Select Case mTypeObject

            Case EnumDataList.Developers

                mDeveloper.Name = KTextBoxName.Text
                mDeveloper.Website = KTextBoxURL.Text

                If Not String.IsNullOrEmpty(mDeveloper.Name) Then
                    If mTypeBehaviour = EditAddType.ADD Then
                        ' In a single-line If, every statement after Else, including the one after
                        ' the colon, belongs to the Else branch. So Exit Sub runs only when
                        ' ExistsDeveloper returns something other than -1, and a result of -1
                        ' leads to creation.
                        If DataManager.Instance.ExistsDeveloper(mDeveloper) = -1 Then DataManager.Instance.CreateDeveloper(mDeveloper) Else KryptonMessageBox.Show(LangManager.Instance.GetString("DeveloperAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub ' already exists
                    Else
                        ' Edit mode runs no duplicate check, so renaming to a name already in use
                        ' goes straight to UpdateDeveloper.
                        DataManager.Instance.UpdateDeveloper(mDeveloper) ' update
                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("DeveloperMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If

            Case EnumDataList.Publishers

                mPublisher.Name = KTextBoxName.Text
                mPublisher.Website = KTextBoxURL.Text

                If Not String.IsNullOrEmpty(mPublisher.Name) Then
                    If mTypeBehaviour = EditAddType.ADD Then
                        If DataManager.Instance.ExistsPublisher(mPublisher) = -1 Then DataManager.Instance.CreatePublisher(mPublisher) Else KryptonMessageBox.Show(LangManager.Instance.GetString("PublisherAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub ' already exists
                    Else
                        DataManager.Instance.UpdatePublisher(mPublisher) ' update
                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("PublisherMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If

            Case EnumDataList.Stores

                mStore.Name = KTextBoxName.Text
                mStore.Website = KTextBoxURL.Text
                ' The image is put on the store before Create or Update, so the image stays with
                ' the object as well as in the PNG file written below.
                mStore.Image = mImage

                If Not String.IsNullOrEmpty(mStore.Name) Then
                    If mTypeBehaviour = EditAddType.ADD Then ' New

                        If DataManager.Instance.ExistsStore(mStore) = -1 Then

                            DataManager.Instance.CreateStore(mStore)

                            ' The file is written after CreateStore, and its name uses mStore.Id
                            ' as it stands then. With Id 12, for example, the file is "12.png" in
                            ' the store images folder.
                            If mImage IsNot Nothing Then
                                mImage.Save(PublicFcts.GetImagesListStoreFolder() & mStore.Id.ToString & ".png", System.Drawing.Imaging.ImageFormat.Png)
                            End If

                        Else
                            KryptonMessageBox.Show(LangManager.Instance.GetString("StoreAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' already exists
                            Exit Sub
                        End If

                    Else

                        DataManager.Instance.UpdateStore(mStore)

                        ' Any previous file for this Id is removed first. When mImage is Nothing,
                        ' the store ends with no image file; otherwise the new 16 by 16 image
                        ' replaces it.
                        If IO.File.Exists(PublicFcts.GetImagesListStoreFolder() & mStore.Id.ToString & ".png") Then IO.File.Delete(PublicFcts.GetImagesListStoreFolder() & mStore.Id.ToString & ".png")

                        If mImage IsNot Nothing Then mImage.Save(PublicFcts.GetImagesListStoreFolder() & mStore.Id.ToString & ".png", System.Drawing.Imaging.ImageFormat.Png)
                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("StoreMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If

            Case EnumDataList.Genres

                mGenre.Title = KTextBoxName.Text

                ' Get keywords
                Dim keywords As New List(Of String)
                ' Keywords are rebuilt from scratch, in list order, from each item's ShortText.
                ' The "New" marker added by the add button is only long text, so it is not saved.
                Dim Item As ComponentFactory.Krypton.Toolkit.KryptonListItem
                For Each Item In KListBoxKeywords.Items
                    keywords.Add(Item.ShortText)
                Next
                mGenre.Keywords = keywords

                If Not String.IsNullOrEmpty(mGenre.Title) Then
                    If mTypeBehaviour = EditAddType.ADD Then
                        If DataManager.Instance.ExistsGenre(mGenre) = -1 Then DataManager.Instance.CreateGenre(mGenre) Else KryptonMessageBox.Show(LangManager.Instance.GetString("GenreAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub ' already exists
                    Else
                        DataManager.Instance.UpdateGenre(mGenre) ' update
                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("GenreMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If

            Case EnumDataList.Platforms

                mPlatform.Name = KTextBoxName.Text
                mPlatform.URL = KTextBoxURL.Text
                ' As with stores, the image and the selected color go on the platform before it is
                ' created or updated.
                mPlatform.Image = mImage
                mPlatform.Color = KryptonColorButton1.SelectedColor

                ' Get keywords
                Dim keywords As New List(Of String)
                Dim Item As ComponentFactory.Krypton.Toolkit.KryptonListItem
                For Each Item In KListBoxKeywords.Items
                    keywords.Add(Item.ShortText)
                Next
                mPlatform.Keywords = keywords


                If Not String.IsNullOrEmpty(mPlatform.Name) Then


                    If mTypeBehaviour = EditAddType.ADD Then

                        ' Same order as stores: create first, then write "<Id>.png" into the
                        ' platform images folder, so the file name uses the Id held after
                        ' CreatePlatform.
                        If DataManager.Instance.ExistsPlatform(mPlatform) = -1 Then

                            DataManager.Instance.CreatePlatform(mPlatform)

                            If mImage IsNot Nothing Then
                                mImage.Save(PublicFcts.GetImagesListPlatformFolder() & mPlatform.Id.ToString & ".png", System.Drawing.Imaging.ImageFormat.Png)
                            End If
                        Else
                            KryptonMessageBox.Show(LangManager.Instance.GetString("PlatformAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' already exists
                            Exit Sub
                        End If

                    Else
                        DataManager.Instance.UpdatePlatform(mPlatform) ' update

                        ' Deleting before saving means clearing the image in edit mode removes the
                        ' old file rather than leaving it behind.
                        If IO.File.Exists(PublicFcts.GetImagesListPlatformFolder() & mPlatform.Id.ToString & ".png") Then
                            IO.File.Delete(PublicFcts.GetImagesListPlatformFolder() & mPlatform.Id.ToString & ".png")
                        End If

                        If mImage IsNot Nothing Then
                            mImage.Save(PublicFcts.GetImagesListPlatformFolder() & mPlatform.Id.ToString & ".png", System.Drawing.Imaging.ImageFormat.Png)
                        End If
                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("PlatformMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If

            Case EnumDataList.Formats

                mFormat.Name = KTextBoxName.Text
                ' SelectedValue is the Tag of the chosen entry, the enum value placed there in
                ' Load. It is assigned to Type without an explicit conversion.
                mFormat.Type = KCustomComboBox.SelectedValue

                If Not String.IsNullOrEmpty(mFormat.Name) Then

                    If mTypeBehaviour = EditAddType.ADD Then
                        If DataManager.Instance.ExistsFormat(mFormat) = -1 Then DataManager.Instance.CreateFormat(mFormat) Else KryptonMessageBox.Show(LangManager.Instance.GetString("FormatAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub ' already exists
                    Else
                        DataManager.Instance.UpdateFormat(mFormat) ' update
                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("PlatformMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If

            Case EnumDataList.Tags

                mTag.Name = KTextBoxName.Text
                mTag.BackColor = KryptonColorButton1.SelectedColor
                ' The foreground is not user-chosen. ContrastColor computes it from the background
                ' each time a tag is saved, in both add and edit mode.
                mTag.ForeColor = PublicFcts.ContrastColor(mTag.BackColor)

                If Not String.IsNullOrEmpty(mTag.Name) Then


                    If mTypeBehaviour = EditAddType.ADD Then

                        If DataManager.Instance.ExistsTag(mTag) = -1 Then

                            DataManager.Instance.CreateTag(mTag)

                        Else
                            KryptonMessageBox.Show(LangManager.Instance.GetString("TagAlreadyExists"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' already exists
                            Exit Sub
                        End If

                    Else
                        DataManager.Instance.UpdateTag(mTag) ' update

                    End If
                Else
                    KryptonMessageBox.Show(LangManager.Instance.GetString("TagMissingTitle"), LangManager.Instance.GetString("Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) ' empty field
                    Exit Sub
                End If


        End Select

        ' Reached only when no branch hit Exit Sub. It closes the dialog and tells the caller that
        ' the item was created or updated.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub KPictureBox_Click(sender As Object, e As EventArgs) Handles KPictureBox.Click

        ' Clicking the picture opens the image menu at the picture box, offering a file from disk
        ' or an icon from the library.
        KCtxMenuImage.Show(KPictureBox)

    End Sub

    ''' <summary>
    ''' Lets the user pick an image file. It is loaded into mImage, shown as a preview, and then
    ''' shrunk for saving.
    ''' </summary>
    Private Sub KCtxMenuImageItemCustom_Click(sender As Object, e As EventArgs) Handles KCtxMenuImageItemCustom.Click

        ' Display the form and manage the
        ' dialog result manually.
        Dim o As New OpenFileDialog
        If o.ShowDialog = DialogResult.OK Then

            ' Image.FromStream needs its stream to stay open for the life of the image. Copying it
            ' into a new Bitmap before both Using blocks end gives an image that no longer depends
            ' on the file, and the file is released.
            Using fs As New IO.FileStream(o.FileName, IO.FileMode.Open, IO.FileAccess.Read)
                Using img As Image = Image.FromStream(fs)
                    mImage = New Bitmap(img)
                End Using
            End Using

            ' The preview is made from the full-size image before mImage is replaced. For example,
            ' a 256 by 256 file is resized to the picture box's width and height for display,
            ' while the saved image is 16 by 16.
            KPictureBox.Image = GetResizedImage(mImage, KPictureBox.Width, KPictureBox.Height)
            mImage = GetResizedImage(mImage, 16, 16)
            KPictureBox.BackgroundImage = Nothing

        End If

    End Sub

    Private Sub KCtxMenuImageItemLibrary_Click(sender As Object, e As EventArgs) Handles KCtxMenuImageItemLibrary.Click

        ' The icon library form receives the item kind. Its Img is taken only when it returns OK,
        ' and the form is disposed in either case.
        Dim frm As New IconSelectorForm(mTypeObject)
        If frm.ShowDialog = DialogResult.OK Then

            mImage = frm.Img
            KPictureBox.Image = GetResizedImage(mImage, KPictureBox.Width, KPictureBox.Height)
            ' Same two steps as a file pick: preview at the box size first, then reduce the kept
            ' image to 16 by 16.
            mImage = GetResizedImage(mImage, 16, 16)
            KPictureBox.BackgroundImage = Nothing

        End If
        frm.Dispose()

    End Sub

    Private Sub KCtxMenuKeywordsDelete_Click(sender As Object, e As EventArgs) Handles KCtxMenuKeywordsDelete.Click
        ' A SelectedIndex of -1 means no item is selected, so Delete with nothing selected changes
        ' nothing.
        If KListBoxKeywords.SelectedIndex >= 0 Then
            KListBoxKeywords.Items.RemoveAt(KListBoxKeywords.SelectedIndex)
            isKeywordChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Empty text adds nothing. Any other text, including a repeat of an existing keyword, is
    ''' appended with the localized "New" text as its long text, and the box is cleared for the next
    ''' entry.
    ''' </summary>
    Private Sub BtnSpecKeywordsAdd_Click(sender As Object, e As EventArgs) Handles BtnSpecKeywordsAdd.Click
        If Not String.IsNullOrEmpty(KTextBoxNewKeyword.Text) Then
            KListBoxKeywords.Items.Add(New ComponentFactory.Krypton.Toolkit.KryptonListItem(KTextBoxNewKeyword.Text, LangManager.Instance.GetString("New")))
            KTextBoxNewKeyword.Text = ""
            isKeywordChanged = True
        End If
    End Sub

    ''' <summary>
    ''' A right-click selects the item under the pointer, so the delete command then removes the
    ''' item that was clicked. IndexFromPoint returns -1 over empty space, and the selection is then
    ''' cleared so delete has no target.
    ''' </summary>
    Private Sub KListBoxKeywords_MouseDown(sender As Object, e As MouseEventArgs) Handles KListBoxKeywords.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim index As Integer
            index = KListBoxKeywords.IndexFromPoint(e.Location)
            If index >= 0 Then
                KListBoxKeywords.SelectedIndex = index
            Else
                KListBoxKeywords.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter runs the same path as the Save button, including validation and the duplicate checks.
    ''' Passing Nothing for the event args works because KBtnSave_Click never reads them. Escape
    ''' closes the form as Cancel.
    ''' </summary>
    Private Sub GenericItemEditorForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            KBtnSave_Click(KBtnSave, Nothing)
        ElseIf e.KeyCode = Keys.Escape Then
            Me.DialogResult = DialogResult.Cancel
        End If
    End Sub
End Class
