' Lists the saved screen layouts and lets the user preview, rename, delete or pick one to apply.
' LoadList fills the list from the built-in Layouts folder under the startup path and then from
' the user layout folder. Each list item's Tag holds a LayoutFile, from which every handler
' rebuilds the path prefix: Directory + Name, plus "_game" or "_book" for those collection types.
' The companion files "_layout.xml", "_grid.xml" and ".jpg" are found by adding their suffix to
' that prefix. KBtnApply_Click only records the chosen prefix in LayoutToApply, and
' KBtnDelete_Click clears it again if it deletes that layout.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.AppCenter.Analytics
Imports CollectionXT.EnumCollectionType

Public Class LayoutsForm
    Private builtInFolder As String
    ''' <summary>
    ''' Full-size copy of the selected layout's preview image, shown by PictureBox1_Click, while the
    ''' PictureBox shows a resized copy.
    ''' </summary>
    Private imagePreviewFull As Image
    ''' <summary>
    ''' Path prefix of the layout chosen with Apply, without any file suffix; an empty string means
    ''' none has been chosen.
    ''' </summary>
    Public Property LayoutToApply As String

    Public Sub New()

        InitializeComponent()

        ' Whether the form draws its own chrome follows the application option.
        Me.AllowFormChrome = Options.Instance.UseFormChrome

        Me.LayoutToApply = ""

        ' The hand cursor marks the preview as clickable for the full-size view.
        Me.PictureBox1.Cursor = Cursors.Hand
    End Sub

    Private Sub LayoutsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.KlblValue.Text = ""

        Me.LoadList()

        ' Selecting index 0 raises SelectedIndexChanged, so the first entry's preview and date
        ' show at once.
        If (KryptonListBox1.Items.Count > 0) Then
            KryptonListBox1.SelectedIndex = 0
        End If

        Analytics.TrackEvent("LayoutsForm")
    End Sub

    Private Sub LoadList()
        KryptonListBox1.Items.Clear()

        ' Built-in layouts are read first, so they come before user layouts in the list.
        Dim oDirInfo As New IO.DirectoryInfo(Application.StartupPath + "/Layouts")

        Me.builtInFolder = oDirInfo.FullName

        ' Only "_layout.xml" files are enumerated, so each layout appears once even though its
        ' grid and image files share the same prefix.
        For Each oFileInfo As IO.FileInfo In oDirInfo.GetFiles("*_layout.xml")
            Dim layoutInfo = PublicFcts.GetLayoutDisplayName(oFileInfo.Name)

            Dim file As LayoutFile = New LayoutFile With {
                .Directory = Application.StartupPath + "/Layouts/",
                .DisplayName = layoutInfo.Item3,
                .Name = layoutInfo.Item2,
                .Type = LayoutFile.LayoutType.BuiltIn,
                .CollectionType = layoutInfo.Item1
            }

            Dim oItem As New KryptonListItem(file.DisplayName, "", My.Resources.blueprint)
            ' The Tag keeps the LayoutFile so the handlers can rebuild paths and check the layout
            ' type later.
            oItem.Tag = file

            KryptonListBox1.Items.Add(oItem)
        Next

        ' The user layout folder comes second; its items get a different icon and the UserDefined
        ' type.
        oDirInfo = New IO.DirectoryInfo(PublicFcts.GetLayoutFolder)

        For Each oFileInfo As IO.FileInfo In oDirInfo.GetFiles("*_layout.xml")
            Dim layoutInfo = PublicFcts.GetLayoutDisplayName(oFileInfo.Name)

            Dim file As LayoutFile = New LayoutFile With {
                .Directory = PublicFcts.GetLayoutFolder,
                .DisplayName = layoutInfo.Item3,
                .Name = layoutInfo.Item2,
                .Type = LayoutFile.LayoutType.UserDefined,
                .CollectionType = layoutInfo.Item1
            }

            Dim oItem As New KryptonListItem(file.DisplayName, "", My.Resources.user_generic_blue)
            oItem.Tag = file

            KryptonListBox1.Items.Add(oItem)
        Next
    End Sub

    Private Sub KryptonListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles KryptonListBox1.SelectedIndexChanged
        If KryptonListBox1.SelectedIndex < 0 Then
            Return
        End If

        Dim file As LayoutFile = CType(CType(KryptonListBox1.Items(KryptonListBox1.SelectedIndex), KryptonListItem).Tag, LayoutFile)

        ' Only user-defined layouts can be renamed or deleted; built-in ones keep both buttons
        ' disabled.
        Me.KBtnRename.Enabled = file.Type = LayoutFile.LayoutType.UserDefined
        Me.KBtnDelete.Enabled = Me.KBtnRename.Enabled

        Dim fullPathImage As String

        ' The image name follows the suffix rule; for example a Book layout with Name "Default" in
        ' the user folder resolves to that folder + "Default_book.jpg".
        Select Case file.CollectionType
            Case EnumCollectionType.Game
                fullPathImage = file.Directory + file.Name + "_game.jpg"
            Case EnumCollectionType.Book
                fullPathImage = file.Directory + file.Name + "_book.jpg"
            Case Else
                fullPathImage = file.Directory + file.Name + ".jpg"
        End Select

        ' The control is cleared before the old images are disposed, so it never paints a disposed
        ' image and the GDI handles are released on each change of selection.
        Dim oldImage As Image = Me.PictureBox1.Image
        Me.PictureBox1.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        If Me.imagePreviewFull IsNot Nothing Then Me.imagePreviewFull.Dispose()
        Me.imagePreviewFull = Nothing

        If System.IO.File.Exists(fullPathImage) Then
            Using fs As New System.IO.FileStream(fullPathImage, IO.FileMode.Open, IO.FileAccess.Read)
                Using loaded As Image = Image.FromStream(fs)
                    ' Image.FromStream needs its stream open for the image's lifetime. Copying
                    ' into a new Bitmap lets the file be closed and unlocked, so rename and delete
                    ' can still move or remove the jpg.
                    Me.imagePreviewFull = New Bitmap(loaded)
                End Using
                Me.PictureBox1.Image = PublicFcts.GetResizedImage(Me.imagePreviewFull, PictureBox1.Width, PictureBox1.Height)
            End Using
        Else
            Me.PictureBox1.Image = Nothing
            Me.imagePreviewFull = Nothing
        End If

        ' Removing ".jpg" gives back the layout prefix, such as dir + "Default_game", and
        ' "_layout.xml" is added to it. The label then shows that file's last write time.
        If (System.IO.File.Exists(System.IO.Path.ChangeExtension(fullPathImage, Nothing) + "_layout.xml")) Then
            Dim fileInfo As New System.IO.FileInfo(System.IO.Path.ChangeExtension(fullPathImage, Nothing) + "_layout.xml")
            Me.KlblValue.Text = fileInfo.LastWriteTime.ToString
        End If
    End Sub

    Private Sub KBtnClose_Click(sender As Object, e As EventArgs) Handles KBtnClose.Click
        Me.Close()
    End Sub

    Private Sub KBtnRename_Click(sender As Object, e As EventArgs) Handles KBtnRename.Click
        If KryptonListBox1.SelectedIndex > -1 Then
            Dim file As LayoutFile = CType(CType(KryptonListBox1.Items(KryptonListBox1.SelectedIndex), KryptonListItem).Tag, LayoutFile)

            Dim currentLayout As String
            Select Case file.CollectionType
                Case EnumCollectionType.Game
                    currentLayout = file.Directory + file.Name + "_game"
                Case EnumCollectionType.Book
                    currentLayout = file.Directory + file.Name + "_book"
                Case Else
                    currentLayout = file.Directory + file.Name
            End Select

            ' An empty result, from a blank entry or a cancelled box, skips the rename and only
            ' reloads the list.
            Dim name As String = KryptonInputBox.Show(LangManager.Instance.GetString("RenameInputText"), LangManager.Instance.GetString("Rename"))

            If Not String.IsNullOrEmpty(name) Then
                'Specific case to avoid confusion with the suffix which Is _game/_book/''
                If name.Contains("_") Then
                    KryptonMessageBox.Show(LangManager.Instance.GetString("LayoutNameForbidden"), LangManager.Instance.GetString("Warning"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                Else
                    Dim newLayout As String

                    ' The new name takes its suffix from the selected file's collection type.
                    ' Any other type throws before any file is moved.
                    Select Case file.CollectionType
                        Case EnumCollectionType.Game
                            ' The renamed files always go to the user layout folder, with the same
                            ' type suffix as the source.
                            newLayout = PublicFcts.GetLayoutFolder() + name + "_game"
                        Case EnumCollectionType.Book
                            newLayout = PublicFcts.GetLayoutFolder() + name + "_book"
                        Case Else
                            Throw New Exception("Type not supported: " + file.CollectionType.ToString)
                    End Select

                    ' Each of the three companion files is moved only if it exists, so a layout
                    ' without a grid or image can still be renamed.
                    If System.IO.File.Exists(currentLayout + "_layout.xml") Then
                        System.IO.File.Move(currentLayout + "_layout.xml", newLayout + "_layout.xml")
                    End If

                    If System.IO.File.Exists(currentLayout + "_grid.xml") Then
                        System.IO.File.Move(currentLayout + "_grid.xml", newLayout + "_grid.xml")
                    End If

                    If System.IO.File.Exists(currentLayout + ".jpg") Then
                        System.IO.File.Move(currentLayout + ".jpg", newLayout + ".jpg")
                    End If
                End If
            End If

            ' The list is rebuilt so it shows the new names taken from the moved files.
            LoadList()
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If Not IsNothing(Me.PictureBox1.Image) Then
            ' The preview dialog gets the full-size bitmap, not the resized image in PictureBox1.
            Dim preview As New PreviewPictureForm(Me.imagePreviewFull)
            preview.ShowDialog()
            preview.Dispose()
        End If
    End Sub

    Private Sub KBtnDelete_Click(sender As Object, e As EventArgs) Handles KBtnDelete.Click
        If KryptonListBox1.SelectedIndex > -1 Then
            ' The default button is No, so pressing Enter does not delete.
            If KryptonMessageBox.Show(LangManager.Instance.GetString("DeleteConfirmationText"), LangManager.Instance.GetString("Confirmation"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Dim file As LayoutFile = CType(CType(KryptonListBox1.Items(KryptonListBox1.SelectedIndex), KryptonListItem).Tag, LayoutFile)

                Dim currentLayout As String
                Select Case file.CollectionType
                    Case EnumCollectionType.Game
                        currentLayout = file.Directory + file.Name + "_game"
                    Case EnumCollectionType.Book
                        currentLayout = file.Directory + file.Name + "_book"
                    Case Else
                        currentLayout = file.Directory + file.Name
                End Select

                ' The companion files are deleted one by one, and each only if it exists.
                If System.IO.File.Exists(currentLayout + "_layout.xml") Then
                    System.IO.File.Delete(currentLayout + "_layout.xml")
                End If

                If System.IO.File.Exists(currentLayout + "_grid.xml") Then
                    System.IO.File.Delete(currentLayout + "_grid.xml")
                End If

                If System.IO.File.Exists(currentLayout + ".jpg") Then
                    System.IO.File.Delete(currentLayout + ".jpg")
                End If

                ' currentLayout is built the same way as in KBtnApply_Click, so a plain string
                ' compare finds out whether the applied layout was just deleted.
                If LayoutToApply = currentLayout Then
                    Me.LayoutToApply = ""
                End If

                If (KryptonListBox1.Items.Count > 0) Then
                    KryptonListBox1.SelectedIndex = 0
                End If
            End If
        End If

        ' The list is reloaded whether or not the user confirmed.
        LoadList()
    End Sub

    Private Sub KBtnApply_Click(sender As Object, e As EventArgs) Handles KBtnApply.Click
        If KryptonListBox1.SelectedIndex > -1 Then
            Dim file As LayoutFile = CType(CType(KryptonListBox1.Items(KryptonListBox1.SelectedIndex), KryptonListItem).Tag, LayoutFile)

            ' Selecting a layout only records its prefix, for example dir + "Default_game". The
            ' message box tells the user about applying it.
            Select Case file.CollectionType
                Case EnumCollectionType.Game
                    Me.LayoutToApply = file.Directory + file.Name + "_game"
                Case EnumCollectionType.Book
                    Me.LayoutToApply = file.Directory + file.Name + "_book"
                Case Else
                    Me.LayoutToApply = file.Directory + file.Name
            End Select

            KryptonMessageBox.Show(LangManager.Instance.GetString("ApplyLayoutInfo"), LangManager.Instance.GetString("Information"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub LayoutsForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Setting DialogResult on a modal form closes it, so Escape works like Cancel.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub
End Class
