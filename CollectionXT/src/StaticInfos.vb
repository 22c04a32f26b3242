''' <summary>
''' Holds the file names, identifiers, page keys and version values the application shares, as
''' constants and shared fields on one class with no methods.
''' </summary>
Friend Class StaticInfos
    Public Const USERAGENT As String = "CollectionXT-desktop/1.0"
    Public Const LAYOUTFILE As String = "layout.xml"
    Public Const GAMEGRIDFILE As String = "game_grid.xml"
    ''' <summary>
    ''' Each grid layout file name sits beside its own integer version constant: GAMEGRIDFILE with
    ''' GAMEGRIDCONFIG_VERSION, and BOOKGRIDFILE with BOOKGRIDCONFIG_VERSION.
    ''' </summary>
    Public Const GAMEGRIDCONFIG_VERSION As Int32 = 13
    Public Const BOOKGRIDFILE As String = "book_grid.xml"
    Public Const BOOKGRIDCONFIG_VERSION As Int32 = 1
    Public Const SETTINGSFILE As String = "settings.json"
    ''' <summary>
    ''' Two distinct database file names are kept side by side: OLDDATABASEFILE and DATABASEFILE.
    ''' </summary>
    Public Const OLDDATABASEFILE As String = "gamext.db"
    Public Const DATABASEFILE As String = "database.db"
    Public Const RECENTGAMESFILE As String = "recent.txt"
    Public Const GAMEFILTERSFILE As String = "game_filters.json"
    Public Const BOOKFILTERSFILE As String = "book_filters.json"
    Public Const PNGEXTENSION As String = ".png"
    Public Const THUMBEXTENSION As String = ".thumb"
    Public Const METROBOOTSTRAP As String = "20160325"
    Public Const HTMLTEMPLATES As String = "V19"

    Public Const ONEDRIVEAPPID As String = "YOUR-ONEDRIVE-APP-ID"

    ''' <summary>
    ''' Unlike the Const members above, these are Shared fields, so any code in the assembly can
    ''' reassign them while the program runs.
    ''' </summary>
    Public Shared SUB_MINOR_VERSION As String = "2"
    Public Shared PRODUCT_ID As String = "collectionxtdesktop"
    Public Shared PRODUCT_NAME As String = "CollectionXT"
    Public Shared PRODUCT_PLATFORM As String = "pc"
    Public Shared TYPE_REL As String = ""
    Public Shared LINESOFCODE As String = "20835"

    Public Shared NOPICTUREGUID As String = "2CC0E86A-8A4E-4686-BE34-CA42716488CA"
    Public Shared NOPICTUREGUID_fr As String = "65E58E3E-3650-4834-9DDB-49EB5073CB8C"
    Public Shared NOPICTUREGUID_en As String = "46CC1485-4A4B-4582-9673-4C799F548DB2"

    ''' <summary>
    ''' Each page key holds a distinct string value.
    ''' </summary>
    Public Shared PAGENAVIGATION As String = "navigation"
    Public Shared PAGEDISPLAY As String = "display"
    Public Shared PAGEDATAGRIDVIEW As String = "dgvview"
    Public Shared PAGEIMAGEVIEW As String = "imgview"
    Public Shared PAGEDETAILS As String = "details"
    Public Shared PAGESTATISTICS As String = "stats"
    Public Shared PAGETOTALS As String = "totals"

    Public Shared PAGEIMPORTLOG As String = "E5BF510397384EF08691BB2EF20E2793"

    ''' <summary>
    ''' Kept as a String, unlike the Int32 grid config versions above.
    ''' </summary>
    Public Shared DockingLayoutVersion As String = "2"
End Class
