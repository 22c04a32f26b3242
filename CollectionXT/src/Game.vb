' Represents one game in the collection, either owned or on the wishlist, with ids that point into
' lists owned by the DataManager singleton. Saving, updating and deleting are handed to that
' singleton. ToHTMLFile gathers the properties and the looked-up names, colours and linked DLCs
' into an XDocument. It then runs the configured XSLT template over it to write the game's HTML
' page. Equality and ordering compare only Id, and narrowing conversions turn Steam and import
' records into new games that carry just a few fields.
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports System.Xml.Xsl
Imports CollectionXT.Data
Imports CollectionXT.Parsers.Common
Imports CollectionXT.Parsers.Steam
Imports Newtonsoft.Json

Public Class Game
    Implements IComparable(Of Game), IEquatable(Of Game), ICloneable, ICollectionXTObject, ISyncable

#Region " Minimal Properties "
    ''' <summary>
    ''' Each picture id starts as the shared no-picture Guid, which the HTML export checks to leave
    ''' the backdrop out. Tags, Genres and PriceHistory start as empty lists, so the HTML query over
    ''' Tags and the genre conversion never meet Nothing. The parent totals start at zero.
    ''' </summary>
    Public Sub New()
        IdCoverPicture = New Guid(StaticInfos.NOPICTUREGUID)
        IdCoverPicturePfDependent = New Guid(StaticInfos.NOPICTUREGUID)
        IdBackDropPicture = New Guid(StaticInfos.NOPICTUREGUID)
        Tags = New List(Of Tag)
        Genres = New List(Of Genre)
        PurchasePriceParent = 0D
        TimePlayedParent = New TimeSpan
        PriceHistory = New List(Of PriceHistory)
    End Sub

    Public Property Id As Integer
    Public Property Name As String
    Public Property Description As String
    Public Property ReleaseDate As Date
    Public Property PurchaseDate As Date
    Public Property IsPurchased As Boolean
    Public Property PurchasePrice As Decimal
    ''' <summary>
    ''' Total purchase price shown next to the game's own price in the HTML when
    ''' Options.DLCAggregateData is on; set outside this class.
    ''' </summary>
    Public Property PurchasePriceParent As Decimal
    Public Property CoverPicture As Byte()
    Public Property IdCoverPicture As Guid
    Public Property CoverPicturePfDependent As Byte()
    Public Property IdCoverPicturePfDependent As Guid
    Public Property BackDropPicture As Byte()
    Public Property IdBackDropPicture As Guid
    Public Property TimePlayed As TimeSpan
    ''' <summary>
    ''' Playing time the HTML shows in place of TimePlayed when Options.DLCAggregateData is on, for
    ''' games that are not DLCs.
    ''' </summary>
    Public Property TimePlayedParent As TimeSpan
    Public Property InitialPrice As Decimal
    Public Property LowestPrice As Decimal
    Public Property IdPublisher As Integer
    Public Property PublisherText As String
    Public Property IdPlatform As Integer
    Public Property PlatformText As String
    Public Property IdDeveloper As Integer
    Public Property DeveloperText As String
    Public Property Rating As Integer
    Public Property WishlistPriority As WishListPriority
    Public Property IdStore As Integer
    Public Property StoreText As String
    Public Property Comments As String
    ''' <summary>
    ''' IsDirty, USN and RemoteGuid belong to ISyncable; nothing in this class reads or changes
    ''' them.
    ''' </summary>
    Public Property IsDirty As Boolean Implements ISyncable.IsDirty
    Public Property USN As Integer Implements ISyncable.USN
    Public Property RemoteGuid As Guid Implements ISyncable.RemoteGuid
    ''' <summary>
    ''' A positive value marks this game as a DLC. The HTML export lists as DLCs every game whose
    ''' IdDLC equals this game's Id, so the value holds the parent game's Id.
    ''' </summary>
    Public Property IdDLC As Integer
    Public Property CDKey As String
    Public Property Genres As List(Of Genre)
    Public Property GenreText As String
    Public Property Tags As List(Of Tag)

    ''' <summary>
    ''' Stored as an Integer but read as an EnumGameStatus value by the HTML export, both for its
    ''' translated name and for the status colour lookup.
    ''' </summary>
    Public Property Status As Integer
#End Region

#Region " Additional Properties "
    ''' <summary>
    ''' Nothing is exported to HTML as a zero percentage; the same fallback gives PricePerHour a
    ''' zero currency amount.
    ''' </summary>
    Public Property Profitability As Double?
    Public Property PricePerHour As Decimal?
    Public Property ESD As ESD
    Public Property IdSteam As String
    Public Property IdTheGamesDB As String
    Public Property IdGiantBomb As String
    Public Property UrlGiantBomb As String
    Public Property UrlIGDB As String
    Public Property IdAmazon As String
    Public Property ExecutablePath As String
    Public Property ExecutableParameters As String
    Public Property IdFormat As Integer

    Public Property IdXbox As String
    Public Property IdIGDB As String
    Public Property PriceHistory As List(Of PriceHistory)
    Public Property Hidden As Boolean
    Public Property StartDate As Date
    Public Property EndDate As Date

    ''' <summary>
    ''' Derived only from IsPurchased: every game that is not purchased counts as wishlist.
    ''' </summary>
    Public ReadOnly Property IsWishList As Boolean
        Get
            Return Not IsPurchased
        End Get
    End Property

    ''' <summary>
    ''' The list entries the ids point at, looked up in DataManager's lists: Nothing when an id
    ''' matches none (Format then gives a placeholder carrying IdFormat). Platforms and Stores hold
    ''' the one entry, or none.
    ''' </summary>
    Public ReadOnly Property Platform As Platform
        Get
            Return DataManager.Instance.GetPlatform(IdPlatform)
        End Get
    End Property

    Public ReadOnly Property Developer As Developer
        Get
            Return DataManager.Instance.GetDeveloper(IdDeveloper)
        End Get
    End Property

    Public ReadOnly Property Publisher As Publisher
        Get
            Return DataManager.Instance.GetPublisher(IdPublisher)
        End Get
    End Property

    Public ReadOnly Property Store As Store
        Get
            Return DataManager.Instance.GetStore(IdStore)
        End Get
    End Property

    Public ReadOnly Property Format As Format
        Get
            ' Unlike the other lookups this never returns Nothing. An unknown IdFormat gives a new
            ' Format built from that id.
            Return If(DataManager.Instance.GetFormat(IdFormat), New Format(IdFormat))
        End Get
    End Property

    Public ReadOnly Property Platforms As List(Of Platform)
        Get
            ' Reads the Platform property twice, so it asks DataManager for the platform twice per
            ' call and returns a new list each time.
            Return If(Platform Is Nothing, New List(Of Platform), New List(Of Platform) From {Platform})
        End Get
    End Property

    Public ReadOnly Property Stores As List(Of Store)
        Get
            Return If(Store Is Nothing, New List(Of Store), New List(Of Store) From {Store})
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Orders by Id alone, so sorting gives Id 3 before Id 12 whatever the names are.
    ''' </summary>
    Public Function CompareTo(other As Game) As Integer Implements IComparable(Of Game).CompareTo
        Return Id.CompareTo(other.Id)
    End Function

    ''' <summary>
    ''' Two games count as equal when their Ids match, even if every other property differs.
    ''' </summary>
    Public Overloads Function Equals(other As Game) As Boolean Implements IEquatable(Of Game).Equals
        Return If(Id = other.Id, True, False)
    End Function

    ''' <summary>
    ''' Create, Update and Delete pass this instance to the matching DataManager method and keep no
    ''' state of their own.
    ''' </summary>
    Public Sub Create() Implements ICollectionXTObject.Create
        DataManager.Instance.CreateGame(Me)
    End Sub

    Public Sub Update() Implements ICollectionXTObject.Update
        DataManager.Instance.UpdateGame(Me)
    End Sub

    Public Sub Delete() Implements ICollectionXTObject.Delete
        DataManager.Instance.DeleteGame(Me)
    End Sub

#Region " HTML "
    ''' <summary>
    ''' Builds the game's HTML page. It works out the price, time and ratio texts, gathers every
    ''' field into an XDocument, and writes the transformed result to a file named after Id.
    ''' </summary>
    Public Sub ToHTMLFile(bgColor As Color)
        Dim platform As Platform = DataManager.Instance.GetPlatform(IdPlatform)
        ' A game whose platform is not found gets gray, and the text colour is chosen by
        ' ContrastColor so it stays readable on that background.
        Dim platformColor = If(platform Is Nothing, Color.Gray, platform.Color)
        Dim platformTextColor = PublicFcts.ContrastColor(platformColor)

        Dim purPrice As String
        Dim profit As String
        Dim playingTime As String
        Dim pricePerHourText As String

        ' When aggregation is on, a DLC shows only its own price, and profit, time played and
        ' price per hour are left blank. Those totals belong to the parent game.
        If IsDlc() AndAlso Options.Instance.DLCAggregateData Then
            purPrice = If(IsPurchased, PurchasePrice.ToString("C2"), "")
            profit = ""
            playingTime = ""
            pricePerHourText = ""
        Else
            ' With aggregation on, a non-DLC game shows both figures; own price 10 and parent
            ' total 25 give "10.00 (Total : 25.00)" in the current culture's currency format.
            ' Unpurchased games get empty text.
            purPrice = If(IsPurchased, If(Options.Instance.DLCAggregateData, String.Concat(PurchasePrice.ToString("C2"), " (Total : ", PurchasePriceParent.ToString("C2"), ")"), PurchasePrice.ToString("C2")), "")
            ' Format "P" multiplies by 100, so a Profitability of 0.25 appears as about 25 %, with
            ' the exact layout set by the current culture.
            profit = If(Profitability IsNot Nothing, Profitability.Value.ToString("P"), 0.ToString("P"))
            ' The TimeSpan format string comes from the language resources, so the layout changes
            ' with the chosen language.
            playingTime = If(Options.Instance.DLCAggregateData, TimePlayedParent.ToString(LangManager.Instance.GetString("GridFormatTimeSpan")), TimePlayed.ToString(LangManager.Instance.GetString("GridFormatTimeSpan")))
            pricePerHourText = If(PricePerHour IsNot Nothing, PricePerHour.Value.ToString("C2"), 0.ToString("C2"))
        End If

        ' Description and Comments that are Nothing are exported as empty text. Line
        ' feeds become <br> for the page. A default ReleaseDate is shown as not announced. DLCs
        ' are found by scanning the whole game list for IdDLC equal to this Id. Link entries built
        ' as Nothing are skipped by XElement, so only providers with a non-empty id appear.
        Dim xDoc = New XDocument(
                       New XElement("Game", New XAttribute("Id", Id.ToString()),
                        New XElement("Name", Name),
                        New XElement("IsDLC", If(IsDlc(), 1, 0)),
                        New XElement("IsPurchased", If(IsPurchased, 1, 0)),
                        New XElement("Description", If(Description, "").Replace(vbLf, "<br>")),
                        New XElement("CollectionState", If(IsWishList, LangManager.Instance.GetString("InWishlist"), LangManager.Instance.GetString("InCollection"))),
                        New XElement("ReleaseDate", If(ReleaseDate = Nothing, LangManager.Instance.GetString("UCGridColNotAnnounced"),
                                                       ReleaseDate.ToLongDateString())),
                        New XElement("PurchaseDate", If(IsPurchased, PurchaseDate.ToLongDateString(), LangManager.Instance.GetString("UCGridColNotPurchased"))),
                        New XElement("PurchasePrice", purPrice),
                        New XElement("LowestPrice", LowestPrice.ToString("C2")),
                        New XElement("InitialPrice", InitialPrice.ToString("C2")),
                        New XElement("PicturePath", String.Concat("../../Images/Covers/", DataManager.Instance.GetIdCoverPicture(Me), ".png")),
                        New XElement("BackdropPath", If(Not Options.Instance.DisplayBackDropOnHTML OrElse DataManager.Instance.GetIdBackDropPicture(Me).Equals(New Guid(StaticInfos.NOPICTUREGUID)), "", "../../Images/Backdrops/" & DataManager.Instance.GetIdBackDropPicture(Me).ToString() & ".png")),
                        New XElement("BackgroundColor", ColorTranslator.ToHtml(bgColor)),
                        New XElement("PublisherName", DataManager.Instance.GetPublisherName(IdPublisher)),
                        New XElement("DeveloperName", DataManager.Instance.GetDeveloperName(IdDeveloper)),
                        New XElement("PlatformName", If(platform Is Nothing, "", platform.Name)),
                        New XElement("PlatformImage", "..\..\Images\Lists\Platforms\" & If(platform IsNot Nothing, platform.Id.ToString(), "0") & ".png"),
                        New XElement("StoreName", If(IsPurchased, DataManager.Instance.GetStoreName(IdStore), LangManager.Instance.GetString("UCGridColNotPurchased"))),
                        New XElement("StoreValue", If(IsPurchased, IdStore.ToString(), "-1")),
                        New XElement("StoreImage", "..\..\Images\Lists\Stores\" & If(IsPurchased, IdStore.ToString(), "0") & ".png"),
                        New XElement("CurrencySymbol", CultureInfo.CurrentUICulture.NumberFormat.CurrencySymbol),
                        New XElement("MetroBootstrap", "20160325"),
                        New XElement("PlatformColor", ColorTranslator.ToHtml(platformColor)),
                        New XElement("PlatformTextColor", ColorTranslator.ToHtml(platformTextColor)),
                        New XElement("TimePlayed", playingTime),
                        New XElement("Profitability", profit),
                        New XElement("PricePerHour", pricePerHourText),
                        New XElement("Rating", Rating.ToString()),
                        New XElement("WishlistPriority", LangManager.Instance.GetString([Enum].GetName(GetType(WishListPriority), WishlistPriority)).ToLower),
                        New XElement("DisplayWishlistPriority", If(Not IsPurchased Or (IsPurchased AndAlso Not Options.Instance.HideWishListOncePurchased), True, False).ToString.ToLower),
                        New XElement("WishlistPriorityImg", "..\..\Images\Lists\WishlistPriority\" & CInt(WishlistPriority).ToString() & ".png"),
                        New XElement("AmazonLink", If(Not IsPurchased, DataManager.Instance.GetAmazonSearchLink(Me, ""), "")),
                        New XElement("Comments", If(Comments, "").Replace(vbLf, "<br>")),
                        New XElement("CDKey", CDKey),
                        New XElement("ESD", LangManager.Instance.GetString(ESD.ToString())),
                        New XElement("ESDValue", (CInt(ESD)).ToString()),
                        New XElement("ESDImage", "..\..\Images\Lists\ESD\" & ESD.ToString() & "_16.png"),
                        New XElement("Format", DataManager.Instance.GetFormatName(IdFormat)),
                        New XElement("FormatType", If(DataManager.Instance.GetFormat(IdFormat) Is Nothing, "", LangManager.Instance.GetString(DataManager.Instance.GetFormat(IdFormat).Type.ToString()))),
                        New XElement("Genre", PublicFcts.ConvertListToString(Genres)),
                        New XElement("IdSteam", IdSteam),
                        New XElement("Status", New XElement("Name", LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), Status))), New XElement("ForeColor", ColorTranslator.ToHtml(PublicFcts.ContrastColor(DataManager.Instance.GetStatusColor(Status)))), New XElement("BackColor", ColorTranslator.ToHtml(DataManager.Instance.GetStatusColor(Status))), New XElement("Value", Status)),
                        New XElement("Tags", From t As Tag In Me.Tags Select New XElement("Tag", New XElement("Name", t.Name), New XElement("ForeColor", ColorTranslator.ToHtml(t.ForeColor)), New XElement("BackColor", ColorTranslator.ToHtml(t.BackColor)))),
                        New XElement("DLCs", From g As Game In DataManager.Instance.PGameList
                                             Where g.IdDLC = Id
                                             Select New XElement("DLC", New XElement("Name", g.Name), New XElement("CollectionState", If(g.IsWishList, LangManager.Instance.GetString("InWishlist").ToLower(), LangManager.Instance.GetString("InCollection").ToLower())), New XElement("PurchaseDate", If(g.PurchaseDate <> Nothing, g.PurchaseDate.ToLongDateString(), "")))),
                        New XElement("Links", If(Not String.IsNullOrEmpty(IdGiantBomb), New XElement("Link", New XElement("Name", "GiantBomb"), New XElement("URL", ProvideUrl(Parsers.Providers.GameProviders.GiantBomb))), Nothing),
                                              If(Not String.IsNullOrEmpty(IdSteam), New XElement("Link", New XElement("Name", "Steam"), New XElement("URL", ProvideUrl(Parsers.Providers.GameProviders.Steam))), Nothing),
                                              If(Not String.IsNullOrEmpty(IdIGDB), New XElement("Link", New XElement("Name", "IGDB"), New XElement("URL", ProvideUrl(Parsers.Providers.GameProviders.IGDB))), Nothing),
                                              If(Not String.IsNullOrEmpty(IdTheGamesDB), New XElement("Link", New XElement("Name", "TheGamesDB"), New XElement("URL", ProvideUrl(Parsers.Providers.GameProviders.Thegamesdb))), Nothing))))

        ' The file name is the Id plus ".html" inside the game HTML folder, for example 42.html
        ' for Id 42.
        XSLTProcess(xDoc, PublicFcts.GetHTMLFolder(EnumCollectionType.Game) & Id.ToString & ".html")
    End Sub

    ''' <summary>
    ''' Loads the template named in Options on every call, so a changed template takes effect on the
    ''' next export. File.CreateText replaces any existing file at path.
    ''' </summary>
    Private Sub XSLTProcess(xDoc As XDocument, path As String)
        Dim transform = New XslCompiledTransform()
        transform.Load(PublicFcts.GetHTMLTemplatesFolder & Options.Instance.HTMLTemplate)

        Using writer = File.CreateText(path)
            ' The null argument list means the template gets no XSLT parameters; all its data
            ' comes from the XDocument.
            transform.Transform(xDoc.CreateReader(), Nothing, writer)
            writer.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the same template as XSLTProcess but collects the output in memory. The XmlWriter is
    ''' disposed before the StringBuilder is read, so all buffered output is present in the returned
    ''' text.
    ''' </summary>
    Private Function XSLTProcessToString(xDoc As XDocument) As String
        Dim transform As XslCompiledTransform = New XslCompiledTransform()
        transform.Load(PublicFcts.GetHTMLTemplatesFolder & Options.Instance.HTMLTemplate)
        Dim stringBuilder As New Text.StringBuilder
        Using writer As XmlWriter = XmlWriter.Create(stringBuilder)

            transform.Transform(xDoc.CreateReader(), Nothing, writer)
        End Using

        Return stringBuilder.ToString
    End Function

    ''' <summary>
    ''' MemberwiseClone makes a shallow copy: the clone shares the Genres, Tags and PriceHistory
    ''' lists and the picture byte arrays with the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return CType(MemberwiseClone(), Game)
    End Function
#End Region

#Region " Functions "
    ''' <summary>
    ''' Any positive IdDLC marks a DLC; zero or a negative value means a standalone game.
    ''' </summary>
    Public Function IsDlc() As Boolean
        Return IdDLC > 0
    End Function

    Public Function ProvideUrl(prov As Parsers.Providers.GameProviders) As String
        Select Case prov
            Case Parsers.Providers.GameProviders.Thegamesdb
                Return "https://thegamesdb.net/game.php?id=" & IdTheGamesDB
            Case Parsers.Providers.GameProviders.Steam
                Return "http://store.steampowered.com/app/" & IdSteam & "/"
            Case Parsers.Providers.GameProviders.GiantBomb
                Return UrlGiantBomb
            Case Parsers.Providers.GameProviders.IGDB
                Return UrlIGDB
        End Select

        Return String.Empty
    End Function
#End Region

#Region " Cast "
    ''' <summary>
    ''' Copies only the name, the app id as text and the playing time. The rest keeps the
    ''' constructor defaults, so the result counts as wishlist because IsPurchased is False.
    ''' </summary>
    Public Shared Narrowing Operator CType(steamG As SteamGame) As Game
        Return New Game With {.Name = steamG.Name,
                              .IdSteam = CStr(steamG.AppID),
                              .TimePlayed = If(steamG.hoursOnRecord Is Nothing, New TimeSpan(0), TimeSpan.FromHours(Double.Parse(steamG.hoursOnRecord, CultureInfo.InvariantCulture)))}
    End Operator

    ''' <summary>
    ''' Only Name carries over; every other field keeps the constructor defaults.
    ''' </summary>
    Public Shared Narrowing Operator CType(importGame As CollectionXTImportGame) As Game
        Return New Game With {.Name = importGame.Name}
    End Operator
#End Region

End Class
