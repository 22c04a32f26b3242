' Stand-in for the generated My.Resources module: every image is the shared blank placeholder.
Option Strict On
Option Explicit On

Imports System.Drawing

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("CollectionXT.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Private Function Img(name As String) As Bitmap
            Return CType(ResourceManager.GetObject(name, resourceCulture), Bitmap)
        End Function

        Private Function Ico(name As String) As Icon
            Return CType(ResourceManager.GetObject(name, resourceCulture), Icon)
        End Function

        Friend ReadOnly Property CollectionXTPCSplashScreen_v3_en() As Bitmap
            Get
                Return Img("CollectionXTPCSplashScreen_v3_en")
            End Get
        End Property

        Friend ReadOnly Property CollectionXTPCSplashScreen_v3_fr() As Bitmap
            Get
                Return Img("CollectionXTPCSplashScreen_v3_fr")
            End Get
        End Property

        Friend ReadOnly Property Desura_icon_16() As Bitmap
            Get
                Return Img("Desura_icon_16")
            End Get
        End Property

        Friend ReadOnly Property GiantBomb() As Bitmap
            Get
                Return Img("GiantBomb")
            End Get
        End Property

        Friend ReadOnly Property GiantBomb_16() As Bitmap
            Get
                Return Img("GiantBomb_16")
            End Get
        End Property

        Friend ReadOnly Property IGDB_16() As Bitmap
            Get
                Return Img("IGDB_16")
            End Get
        End Property

        Friend ReadOnly Property IndieRoyale_16() As Bitmap
            Get
                Return Img("IndieRoyale_16")
            End Get
        End Property

        Friend ReadOnly Property Steam_16_202012() As Bitmap
            Get
                Return Img("Steam_16_202012")
            End Get
        End Property

        Friend ReadOnly Property TheGamesDB() As Bitmap
            Get
                Return Img("TheGamesDB")
            End Get
        End Property

        Friend ReadOnly Property TheGamesDB_16() As Bitmap
            Get
                Return Img("TheGamesDB_16")
            End Get
        End Property

        Friend ReadOnly Property Uplay_16() As Bitmap
            Get
                Return Img("Uplay_16")
            End Get
        End Property

        Friend ReadOnly Property WindowsPC_16() As Bitmap
            Get
                Return Img("WindowsPC_16")
            End Get
        End Property

        Friend ReadOnly Property X1_16() As Bitmap
            Get
                Return Img("X1_16")
            End Get
        End Property

        Friend ReadOnly Property XboxSeriesX_16() As Bitmap
            Get
                Return Img("XboxSeriesX_16")
            End Get
        End Property

        Friend ReadOnly Property _3ds_16() As Bitmap
            Get
                Return Img("3ds_16")
            End Get
        End Property

        Friend ReadOnly Property _error() As Bitmap
            Get
                Return Img("error")
            End Get
        End Property

        Friend ReadOnly Property android_16() As Bitmap
            Get
                Return Img("android_16")
            End Get
        End Property

        Friend ReadOnly Property application_new() As Icon
            Get
                Return Ico("application_new")
            End Get
        End Property

        Friend ReadOnly Property battlenet_16() As Bitmap
            Get
                Return Img("battlenet_16")
            End Get
        End Property

        Friend ReadOnly Property blueprint() As Bitmap
            Get
                Return Img("blueprint")
            End Get
        End Property

        Friend ReadOnly Property books_blue_add() As Bitmap
            Get
                Return Img("books_blue_add")
            End Get
        End Property

        Friend ReadOnly Property bug_yellow_information() As Bitmap
            Get
                Return Img("bug_yellow_information")
            End Get
        End Property

        Friend ReadOnly Property businessman2_add_48() As Bitmap
            Get
                Return Img("businessman2_add_48")
            End Get
        End Property

        Friend ReadOnly Property businessman2_edit_48() As Bitmap
            Get
                Return Img("businessman2_edit_48")
            End Get
        End Property

        Friend ReadOnly Property calendar_52_16() As Bitmap
            Get
                Return Img("calendar_52_16")
            End Get
        End Property

        Friend ReadOnly Property cd() As Bitmap
            Get
                Return Img("cd")
            End Get
        End Property

        Friend ReadOnly Property cd_add_32() As Bitmap
            Get
                Return Img("cd_add_32")
            End Get
        End Property

        Friend ReadOnly Property cd_add_48() As Bitmap
            Get
                Return Img("cd_add_48")
            End Get
        End Property

        Friend ReadOnly Property cd_blue_add_48() As Bitmap
            Get
                Return Img("cd_blue_add_48")
            End Get
        End Property

        Friend ReadOnly Property cd_blue_edit_48() As Bitmap
            Get
                Return Img("cd_blue_edit_48")
            End Get
        End Property

        Friend ReadOnly Property cd_case_16() As Bitmap
            Get
                Return Img("cd_case_16")
            End Get
        End Property

        Friend ReadOnly Property cd_edit_48() As Bitmap
            Get
                Return Img("cd_edit_48")
            End Get
        End Property

        Friend ReadOnly Property cd_information_16() As Bitmap
            Get
                Return Img("cd_information_16")
            End Get
        End Property

        Friend ReadOnly Property chart_pie2() As Bitmap
            Get
                Return Img("chart_pie2")
            End Get
        End Property

        Friend ReadOnly Property checkbox() As Bitmap
            Get
                Return Img("checkbox")
            End Get
        End Property

        Friend ReadOnly Property checkbox_unchecked() As Bitmap
            Get
                Return Img("checkbox_unchecked")
            End Get
        End Property

        Friend ReadOnly Property cloud_dl_16() As Bitmap
            Get
                Return Img("cloud_dl_16")
            End Get
        End Property

        Friend ReadOnly Property compass() As Bitmap
            Get
                Return Img("compass")
            End Get
        End Property

        Friend ReadOnly Property developer_add_48() As Bitmap
            Get
                Return Img("developer_add_48")
            End Get
        End Property

        Friend ReadOnly Property developer_edit_48() As Bitmap
            Get
                Return Img("developer_edit_48")
            End Get
        End Property

        Friend ReadOnly Property ds_16() As Bitmap
            Get
                Return Img("ds_16")
            End Get
        End Property

        Friend ReadOnly Property dvdbox_empty_en() As Bitmap
            Get
                Return Img("dvdbox_empty_en")
            End Get
        End Property

        Friend ReadOnly Property dvdbox_empty_fr() As Bitmap
            Get
                Return Img("dvdbox_empty_fr")
            End Get
        End Property

        Friend ReadOnly Property earth() As Bitmap
            Get
                Return Img("earth")
            End Get
        End Property

        Friend ReadOnly Property empty_16() As Bitmap
            Get
                Return Img("empty_16")
            End Get
        End Property

        Friend ReadOnly Property epicgames_16() As Bitmap
            Get
                Return Img("epicgames_16")
            End Get
        End Property

        Friend ReadOnly Property find() As Bitmap
            Get
                Return Img("find")
            End Get
        End Property

        Friend ReadOnly Property flag_france_16() As Bitmap
            Get
                Return Img("flag_france_16")
            End Get
        End Property

        Friend ReadOnly Property flag_generic_16() As Bitmap
            Get
                Return Img("flag_generic_16")
            End Get
        End Property

        Friend ReadOnly Property flag_usa_16() As Bitmap
            Get
                Return Img("flag_usa_16")
            End Get
        End Property

        Friend ReadOnly Property folder_closed() As Bitmap
            Get
                Return Img("folder_closed")
            End Get
        End Property

        Friend ReadOnly Property funnel_add() As Bitmap
            Get
                Return Img("funnel_add")
            End Get
        End Property

        Friend ReadOnly Property funnel_edit() As Bitmap
            Get
                Return Img("funnel_edit")
            End Get
        End Property

        Friend ReadOnly Property gamecube_16() As Bitmap
            Get
                Return Img("gamecube_16")
            End Get
        End Property

        Friend ReadOnly Property gba_16() As Bitmap
            Get
                Return Img("gba_16")
            End Get
        End Property

        Friend ReadOnly Property gear() As Bitmap
            Get
                Return Img("gear")
            End Get
        End Property

        Friend ReadOnly Property gog_2_16() As Bitmap
            Get
                Return Img("gog_2_16")
            End Get
        End Property

        Friend ReadOnly Property history() As Bitmap
            Get
                Return Img("history")
            End Get
        End Property

        Friend ReadOnly Property hourglass_16() As Bitmap
            Get
                Return Img("hourglass_16")
            End Get
        End Property

        Friend ReadOnly Property humblebundle_16() As Bitmap
            Get
                Return Img("humblebundle_16")
            End Get
        End Property

        Friend ReadOnly Property igdb_logo() As Bitmap
            Get
                Return Img("igdb_logo")
            End Get
        End Property

        Friend ReadOnly Property indiegamestand_16() As Bitmap
            Get
                Return Img("indiegamestand_16")
            End Get
        End Property

        Friend ReadOnly Property information2() As Bitmap
            Get
                Return Img("information2")
            End Get
        End Property

        Friend ReadOnly Property ios_16() As Bitmap
            Get
                Return Img("ios_16")
            End Get
        End Property

        Friend ReadOnly Property joystick_add_48() As Bitmap
            Get
                Return Img("joystick_add_48")
            End Get
        End Property

        Friend ReadOnly Property joystick_edit_48() As Bitmap
            Get
                Return Img("joystick_edit_48")
            End Get
        End Property

        Friend ReadOnly Property keyboard_key() As Bitmap
            Get
                Return Img("keyboard_key")
            End Get
        End Property

        Friend ReadOnly Property lock() As Bitmap
            Get
                Return Img("lock")
            End Get
        End Property

        Friend ReadOnly Property lock_open() As Bitmap
            Get
                Return Img("lock_open")
            End Get
        End Property

        Friend ReadOnly Property masks_16() As Bitmap
            Get
                Return Img("masks_16")
            End Get
        End Property

        Friend ReadOnly Property masks_add_48() As Bitmap
            Get
                Return Img("masks_add_48")
            End Get
        End Property

        Friend ReadOnly Property masks_edit_48() As Bitmap
            Get
                Return Img("masks_edit_48")
            End Get
        End Property

        Friend ReadOnly Property media_play_green_24() As Bitmap
            Get
                Return Img("media_play_green_24")
            End Get
        End Property

        Friend ReadOnly Property media_stop_red_24() As Bitmap
            Get
                Return Img("media_stop_red_24")
            End Get
        End Property

        Friend ReadOnly Property money_bill_add_48() As Bitmap
            Get
                Return Img("money_bill_add_48")
            End Get
        End Property

        Friend ReadOnly Property money_bill_edit_48() As Bitmap
            Get
                Return Img("money_bill_edit_48")
            End Get
        End Property

        Friend ReadOnly Property nintendoeshop_16() As Bitmap
            Get
                Return Img("nintendoeshop_16")
            End Get
        End Property

        Friend ReadOnly Property ok() As Bitmap
            Get
                Return Img("ok")
            End Get
        End Property

        Friend ReadOnly Property origin16() As Bitmap
            Get
                Return Img("origin16")
            End Get
        End Property

        Friend ReadOnly Property pc_16() As Bitmap
            Get
                Return Img("pc_16")
            End Get
        End Property

        Friend ReadOnly Property pc_alternative_16() As Bitmap
            Get
                Return Img("pc_alternative_16")
            End Get
        End Property

        Friend ReadOnly Property photos() As Bitmap
            Get
                Return Img("photos")
            End Get
        End Property

        Friend ReadOnly Property ps2_16() As Bitmap
            Get
                Return Img("ps2_16")
            End Get
        End Property

        Friend ReadOnly Property ps3_16() As Bitmap
            Get
                Return Img("ps3_16")
            End Get
        End Property

        Friend ReadOnly Property ps4_16() As Bitmap
            Get
                Return Img("ps4_16")
            End Get
        End Property

        Friend ReadOnly Property psn_16() As Bitmap
            Get
                Return Img("psn_16")
            End Get
        End Property

        Friend ReadOnly Property psp_alternative_16() As Bitmap
            Get
                Return Img("psp_alternative_16")
            End Get
        End Property

        Friend ReadOnly Property psvita_16() As Bitmap
            Get
                Return Img("psvita_16")
            End Get
        End Property

        Friend ReadOnly Property psvita_alternative_16() As Bitmap
            Get
                Return Img("psvita_alternative_16")
            End Get
        End Property

        Friend ReadOnly Property sign_stop() As Bitmap
            Get
                Return Img("sign_stop")
            End Get
        End Property

        Friend ReadOnly Property sign_warning() As Bitmap
            Get
                Return Img("sign_warning")
            End Get
        End Property

        Friend ReadOnly Property sign_warning1() As Bitmap
            Get
                Return Img("sign_warning1")
            End Get
        End Property

        Friend ReadOnly Property signal_flag_blue() As Bitmap
            Get
                Return Img("signal_flag_blue")
            End Get
        End Property

        Friend ReadOnly Property signal_flag_green() As Bitmap
            Get
                Return Img("signal_flag_green")
            End Get
        End Property

        Friend ReadOnly Property signal_flag_orange_16() As Bitmap
            Get
                Return Img("signal_flag_orange_16")
            End Get
        End Property

        Friend ReadOnly Property signal_flag_red() As Bitmap
            Get
                Return Img("signal_flag_red")
            End Get
        End Property

        Friend ReadOnly Property signal_flag_white() As Bitmap
            Get
                Return Img("signal_flag_white")
            End Get
        End Property

        Friend ReadOnly Property signal_flag_white_unknown_16() As Bitmap
            Get
                Return Img("signal_flag_white_unknown_16")
            End Get
        End Property

        Friend ReadOnly Property stopwatch_run_16() As Bitmap
            Get
                Return Img("stopwatch_run_16")
            End Get
        End Property

        Friend ReadOnly Property stopwatch_stop_16() As Bitmap
            Get
                Return Img("stopwatch_stop_16")
            End Get
        End Property

        Friend ReadOnly Property store_16() As Bitmap
            Get
                Return Img("store_16")
            End Get
        End Property

        Friend ReadOnly Property store_add_48() As Bitmap
            Get
                Return Img("store_add_48")
            End Get
        End Property

        Friend ReadOnly Property store_edit_48() As Bitmap
            Get
                Return Img("store_edit_48")
            End Get
        End Property

        Friend ReadOnly Property switch2_off() As Bitmap
            Get
                Return Img("switch2_off")
            End Get
        End Property

        Friend ReadOnly Property switch2_on() As Bitmap
            Get
                Return Img("switch2_on")
            End Get
        End Property

        Friend ReadOnly Property switch_16() As Bitmap
            Get
                Return Img("switch_16")
            End Get
        End Property

        Friend ReadOnly Property symbol_sum() As Bitmap
            Get
                Return Img("symbol_sum")
            End Get
        End Property

        Friend ReadOnly Property system() As Bitmap
            Get
                Return Img("system")
            End Get
        End Property

        Friend ReadOnly Property tag_add_48() As Bitmap
            Get
                Return Img("tag_add_48")
            End Get
        End Property

        Friend ReadOnly Property tag_edit_48() As Bitmap
            Get
                Return Img("tag_edit_48")
            End Get
        End Property

        Friend ReadOnly Property text_list_bullets() As Bitmap
            Get
                Return Img("text_list_bullets")
            End Get
        End Property

        Friend ReadOnly Property text_rich_colored() As Bitmap
            Get
                Return Img("text_rich_colored")
            End Get
        End Property

        Friend ReadOnly Property unknown_16() As Bitmap
            Get
                Return Img("unknown_16")
            End Get
        End Property

        Friend ReadOnly Property user_generic_blue() As Bitmap
            Get
                Return Img("user_generic_blue")
            End Get
        End Property

        Friend ReadOnly Property wii_16() As Bitmap
            Get
                Return Img("wii_16")
            End Get
        End Property

        Friend ReadOnly Property wiiu_16() As Bitmap
            Get
                Return Img("wiiu_16")
            End Get
        End Property

        Friend ReadOnly Property wp7_16() As Bitmap
            Get
                Return Img("wp7_16")
            End Get
        End Property

        Friend ReadOnly Property xbox360_16() As Bitmap
            Get
                Return Img("xbox360_16")
            End Get
        End Property

        Friend ReadOnly Property xbox_16() As Bitmap
            Get
                Return Img("xbox_16")
            End Get
        End Property

        Friend ReadOnly Property xbox_alternative_16() As Bitmap
            Get
                Return Img("xbox_alternative_16")
            End Get
        End Property

        Friend ReadOnly Property xbox_store_16() As Bitmap
            Get
                Return Img("xbox_store_16")
            End Get
        End Property
    End Module
End Namespace
