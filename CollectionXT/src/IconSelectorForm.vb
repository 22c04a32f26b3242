Imports ComponentFactory.Krypton.Toolkit

Public Class IconSelectorForm

    ''' <summary>
    ''' Result of the dialog, read by the caller after it closes. Ok sets it to the Image stored in
    ''' the chosen item's Tag, and Cancel sets it to Nothing.
    ''' </summary>
    Public Img As Image
    ''' <summary>
    ''' Set once in the constructor; the Load handler switches on it to decide which icons fill the
    ''' list.
    ''' </summary>
    Private ImageType As EnumDataList

    ''' <summary>
    ''' Only stores the list type. The image list and list view are filled later, in the Load
    ''' handler.
    ''' </summary>
    Public Sub New(type As EnumDataList)

        'This call is required by the designer.
        InitializeComponent()

        ImageType = type
    End Sub

    Private Sub IconSelectorForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Applies the user's chrome preference before the list is built.
        AllowFormChrome = Options.Instance.UseFormChrome

        Select Case ImageType
            Case EnumDataList.Platforms
                ' The order of these Add calls fixes each image's index in ImageList, from 0 for
                ' xbox_16 up to 23 for XboxSeriesX_16. The ListViewItem constructors below refer
                ' to these indices by number, so inserting or reordering an Add shifts every later
                ' index and shows the wrong icon.
                ImageList.Images.Add(My.Resources.xbox_16)
                ImageList.Images.Add(My.Resources.xbox_alternative_16)
                ImageList.Images.Add(My.Resources.xbox360_16)
                ImageList.Images.Add(My.Resources.X1_16)
                ImageList.Images.Add(My.Resources.pc_16)
                ImageList.Images.Add(My.Resources.pc_alternative_16)
                ImageList.Images.Add(My.Resources.ps2_16)
                ImageList.Images.Add(My.Resources.ps3_16)
                ImageList.Images.Add(My.Resources.ps4_16)
                ImageList.Images.Add(My.Resources.psp_alternative_16)
                ImageList.Images.Add(My.Resources.psvita_16)
                ImageList.Images.Add(My.Resources.psvita_alternative_16)
                ImageList.Images.Add(My.Resources.gamecube_16)
                ImageList.Images.Add(My.Resources.wii_16)
                ImageList.Images.Add(My.Resources.wiiu_16)
                ImageList.Images.Add(My.Resources.ds_16)
                ImageList.Images.Add(My.Resources._3ds_16)
                ImageList.Images.Add(My.Resources.WindowsPC_16)
                ImageList.Images.Add(My.Resources.wp7_16)
                ImageList.Images.Add(My.Resources.android_16)
                ImageList.Images.Add(My.Resources.ios_16)
                ImageList.Images.Add(My.Resources.gba_16)
                ImageList.Images.Add(My.Resources.switch_16)
                ImageList.Images.Add(My.Resources.XboxSeriesX_16)

                ' Display order here differs from ImageList order. Each item names its icon by
                ' ImageList index, for example "Xbox Series X" uses 23, the last image added. The
                ' Tag carries the Image itself, so Ok can return it without going through the
                ' index. Repeated labels such as "PC" are told apart only by their icons.
                ListView1.Items.Add(New ListViewItem("Xbox", 0) With {.Tag = My.Resources.xbox_16})
                ListView1.Items.Add(New ListViewItem("Xbox", 1) With {.Tag = My.Resources.xbox_alternative_16})
                ListView1.Items.Add(New ListViewItem("Xbox 360", 2) With {.Tag = My.Resources.xbox360_16})
                ListView1.Items.Add(New ListViewItem("Xbox One", 3) With {.Tag = My.Resources.X1_16})
                ListView1.Items.Add(New ListViewItem("Xbox Series X", 23) With {.Tag = My.Resources.XboxSeriesX_16})
                ListView1.Items.Add(New ListViewItem("PC", 4) With {.Tag = My.Resources.pc_16})
                ListView1.Items.Add(New ListViewItem("PC", 5) With {.Tag = My.Resources.pc_alternative_16})
                ListView1.Items.Add(New ListViewItem("PC", 17) With {.Tag = My.Resources.WindowsPC_16})
                ListView1.Items.Add(New ListViewItem("Playstation 2", 6) With {.Tag = My.Resources.ps2_16})
                ListView1.Items.Add(New ListViewItem("Playstation 3", 7) With {.Tag = My.Resources.ps3_16})
                ListView1.Items.Add(New ListViewItem("Playstation 4", 8) With {.Tag = My.Resources.ps4_16})
                ListView1.Items.Add(New ListViewItem("Playstation Portable", 9) With {.Tag = My.Resources.psp_alternative_16})
                ListView1.Items.Add(New ListViewItem("Playstation Vita", 10) With {.Tag = My.Resources.psvita_16})
                ListView1.Items.Add(New ListViewItem("Playstation Vita", 11) With {.Tag = My.Resources.psvita_alternative_16})
                ListView1.Items.Add(New ListViewItem("GameCube", 12) With {.Tag = My.Resources.gamecube_16})
                ListView1.Items.Add(New ListViewItem("Wii", 13) With {.Tag = My.Resources.wii_16})
                ListView1.Items.Add(New ListViewItem("Wii U", 14) With {.Tag = My.Resources.wiiu_16})
                ListView1.Items.Add(New ListViewItem("Nintendo DS", 15) With {.Tag = My.Resources.ds_16})
                ListView1.Items.Add(New ListViewItem("Nintendo 3DS", 16) With {.Tag = My.Resources._3ds_16})
                ListView1.Items.Add(New ListViewItem("Nintendo Swtich", 22) With {.Tag = My.Resources.switch_16})
                ListView1.Items.Add(New ListViewItem("GameBoy Advance", 21) With {.Tag = My.Resources.gba_16})
                ListView1.Items.Add(New ListViewItem("Android", 19) With {.Tag = My.Resources.android_16})
                ListView1.Items.Add(New ListViewItem("iOS", 20) With {.Tag = My.Resources.ios_16})
                ListView1.Items.Add(New ListViewItem("Windows Phone", 18) With {.Tag = My.Resources.wp7_16})
            Case EnumDataList.Formats

        End Select

        ' Sends an analytics event each time the form loads.
        Microsoft.AppCenter.Analytics.Analytics.TrackEvent("IconSelectorForm")
    End Sub

    Private Sub KBtnOK_Click(sender As Object, e As EventArgs) Handles KBtnOK.Click
        Ok()
    End Sub

    Private Sub KBtnCancel_Click(sender As Object, e As EventArgs) Handles KBtnCancel.Click
        Cancel()
    End Sub

    ''' <summary>
    ''' Enter and Escape map to the same actions as the OK and Cancel buttons.
    ''' </summary>
    Private Sub IconSelectorForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Ok()
            ' Stops here so the Escape check is not evaluated after Ok has run.
            Return
        End If

        If e.KeyCode = Keys.Escape Then
            Cancel()
        End If
    End Sub

    ''' <summary>
    ''' Accepts only when exactly one item is selected. With zero or several selected it shows a
    ''' localized warning, leaves Img unchanged and keeps the dialog open. Setting DialogResult
    ''' closes a modally shown form.
    ''' </summary>
    Private Sub Ok()
        If ListView1.SelectedIndices.Count = 1 Then
            ' Reads the Image from the Tag assigned in the Load handler, not from ImageList.
            Img = CType(ListView1.Items.Item(ListView1.SelectedIndices.Item(0)).Tag, Image)
            DialogResult = DialogResult.OK
            Return
        Else
            KryptonMessageBox.Show(LangManager.Instance.GetString("IconSelectorFormSelectError"), LangManager.Instance.GetString("Warning"),
                                   MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Clears Img so that a canceled dialog never hands back an image from an earlier selection.
    ''' </summary>
    Private Sub Cancel()
        Img = Nothing
        DialogResult = DialogResult.Cancel
    End Sub


End Class
