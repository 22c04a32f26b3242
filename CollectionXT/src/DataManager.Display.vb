' Maps collection enums (distribution services, wishlist priority, game format, play status) to
' icons, colours and localized names, and turns localized names back into enum values. It also
' computes two per-game value figures, builds Amazon search links, picks the cover image id to
' show, and binds grouped game counts to charts. The reverse lookups compare text against
' LangManager.GetString of the enum member name, so they only round-trip with text produced the
' same way, as GetESDName does. The two chart methods read the shared
' Instance._gamesDisplayCollection and _gamesDisplayRelease filters, so those must be set before a
' chart is built.
Imports log4net
Imports CollectionXT.Data
Imports CollectionXT.Parsers
Imports CollectionXT.Parsers.Providers.Api
Imports Microsoft.Data.Sqlite
Imports Microsoft.WindowsAPICodePack.Shell
Imports Newtonsoft.Json
Imports JDHSoftware.Krypton.Toolkit
Imports System.Net.Http
Imports System.Text
Imports ComponentFactory.Krypton.Workspace
Imports KoenZomers.OneDrive.Api

Partial Public NotInheritable Class DataManager

#Region "Methods"

#Region "Enum"


    ''' <summary>
    ''' Takes a plain Integer and compares it with ESD members. Any value without a case, including
    ''' ESD.None, gets the empty_16 placeholder rather than Nothing.
    ''' </summary>
    Public Function GetESDImage(x As Integer) As Image
        Select Case x
            Case ESD.Steam
                Return My.Resources.Steam_16_202012
            Case ESD.Origin
                Return My.Resources.origin16
            Case ESD.Uplay
                Return My.Resources.Uplay_16
            Case ESD.XboxStore
                Return My.Resources.xbox_store_16
            Case ESD.PSN
                Return My.Resources.psn_16
            Case ESD.BattleNet
                Return My.Resources.battlenet_16
            Case ESD.GOG
                Return My.Resources.gog_2_16
            Case ESD.Desura
                Return My.Resources.Desura_icon_16
            Case ESD.NintendoEShop
                Return My.Resources.nintendoeshop_16
            Case ESD.IndieRoyale
                Return My.Resources.IndieRoyale_16
            Case ESD.IndieGameStand
                Return My.Resources.indiegamestand_16
            Case ESD.HumbleBundle
                Return My.Resources.humblebundle_16
            Case ESD.EpicGames
                Return My.Resources.epicgames_16
            Case Else
                Return My.Resources.empty_16
        End Select
    End Function

    ''' <summary>
    ''' Any value not listed, including ESD.None, falls to Color.Gray.
    ''' </summary>
    Private Function GetESDColor(x As Integer) As Color
        Select Case x
            Case ESD.Steam
                Return Color.FromArgb(88, 84, 79)
            Case ESD.Origin
                Return Color.FromArgb(236, 106, 56)
            Case ESD.Uplay
                Return Color.FromArgb(31, 148, 226)
            Case ESD.XboxStore
                Return Color.FromArgb(16, 124, 16)
            Case ESD.PSN
                Return Color.FromArgb(92, 90, 196)
            Case ESD.BattleNet
                Return Color.FromArgb(19, 73, 107)
            Case ESD.GOG
                Return Color.FromArgb(226, 226, 226)
            Case ESD.NintendoEShop
                Return Color.FromArgb(255, 124, 0)
            Case ESD.Desura
                Return Color.FromArgb(225, 40, 68)
            Case ESD.IndieRoyale
                Return Color.FromArgb(240, 225, 147)
            Case ESD.IndieGameStand
                Return Color.FromArgb(39, 42, 55)
            Case ESD.HumbleBundle
                Return Color.FromArgb(215, 61, 52)
            Case Else
                Return Color.Gray
        End Select
    End Function

    ''' <summary>
    ''' Text that matches no translation becomes ESD.None, so it is drawn Gray.
    ''' </summary>
    Private Function GetESDColorFromTranslatedString(x As String) As Color
        Dim iESD As ESD = GetESDEnumFromTranslatedString(x)
        Return GetESDColor(iESD)
    End Function

    ''' <summary>
    ''' The resource key is the enum member name itself, so ESD.Steam looks up the key "Steam".
    ''' </summary>
    Public Function GetESDName(e As ESD)
        Return LangManager.Instance.GetString([Enum].GetName(GetType(ESD), e))
    End Function

    ''' <summary>
    ''' Select Case evaluates each Case expression in order, calling GetString for each until one
    ''' matches. If two members translate to the same text, the one listed first wins. Only the
    ''' twelve members listed map back; any other text returns ESD.None.
    ''' </summary>
    Private Function GetESDEnumFromTranslatedString(x As String) As ESD
        Select Case x
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.Origin))
                Return ESD.Origin
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.PSN))
                Return ESD.PSN
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.Steam))
                Return ESD.Steam
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.Uplay))
                Return ESD.Uplay
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.XboxStore))
                Return ESD.XboxStore
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.BattleNet))
                Return ESD.BattleNet
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.GOG))
                Return ESD.GOG
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.NintendoEShop))
                Return ESD.NintendoEShop
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.Desura))
                Return ESD.Desura
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.IndieRoyale))
                Return ESD.IndieRoyale
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.IndieGameStand))
                Return ESD.IndieGameStand
            Case LangManager.Instance.GetString([Enum].GetName(GetType(ESD), ESD.HumbleBundle))
                Return ESD.HumbleBundle
            Case Else
                Return ESD.None
        End Select
    End Function

    ''' <summary>
    ''' Values outside the six listed return Nothing, so callers must cope with a missing image.
    ''' </summary>
    Public Function GetPriorityImg(ByVal i As WishListPriority) As Image
        Select Case i
            Case WishListPriority.High
                Return My.Resources.signal_flag_orange_16
            Case WishListPriority.Highest
                Return My.Resources.signal_flag_red
            Case WishListPriority.Low
                Return My.Resources.signal_flag_green
            Case WishListPriority.Lowest
                Return My.Resources.signal_flag_blue
            Case WishListPriority.Normal
                Return My.Resources.signal_flag_white
            Case WishListPriority.Unknown
                Return My.Resources.signal_flag_white_unknown_16
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Anything other than Physical or Digital gets the empty placeholder, keeping a column's
    ''' images a uniform size.
    ''' </summary>
    Public Function GetGameFormatTypeImg(ByVal i As EnumGameFormatType) As Image
        Select Case i
            Case EnumGameFormatType.Physical
                Return My.Resources.cd_case_16
            Case EnumGameFormatType.Digital
                Return My.Resources.cloud_dl_16
            Case Else
                Return My.Resources.empty_16
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Uses the parent price and the parent play time in hours, and writes the result back onto the
    ''' game passed in.
    ''' </summary>
    Private Sub UpdateProfitability(g As Game)
        g.Profitability = GetProfitability(g.PurchasePriceParent, g.TimePlayedParent.TotalHours, g.IsPurchased)
    End Sub

    ''' <summary>
    ''' Hours played per unit of price. For example, price 20 with 40 hours gives 2.0.
    ''' </summary>
    Public Function GetProfitability(price As Decimal, timeplayed As Double, isPurchased as Boolean) As Double
        Dim profitability As Double = 0
        ' A zero price would divide by zero. A purchased free game scores its raw hours (0 price,
        ' 15 h gives 15), and an unpurchased one scores 0.
        If price = 0 Then
            If isPurchased = True Then
                profitability = timeplayed
            Else
                profitability = 0
            End If
        Else
            profitability = timeplayed / price
        End If
        Return profitability
    End Function

    ''' <summary>
    ''' Same inputs as UpdateProfitability; the result is stored on the game as PricePerHour.
    ''' </summary>
    Private Sub UpdatePricePerHour(g As Game)
        g.PricePerHour = GetPricePerHour(g.PurchasePriceParent, g.TimePlayedParent.TotalHours, g.IsPurchased)
    End Sub

    ''' <summary>
    ''' Price divided by hours played. For example, 30 for 12 hours gives 2.5.
    ''' </summary>
    Public Function GetPricePerHour(price As Decimal, timeplayed As Double, isPurchased As Boolean) As Decimal
        Dim pricePerHour As Decimal
        ' Zero hours would divide by zero. A purchased game then costs its full price per hour, as
        ' if played one hour.
        If timeplayed = 0 Then
            If isPurchased = True Then
                pricePerHour = price
            Else
                ' Nothing assigned to a Decimal is 0, so an unplayed, unpurchased game reports 0.
                pricePerHour = Nothing
            End If
        Else
            pricePerHour = price / timeplayed
        End If
        Return pricePerHour
    End Function

    ''' <summary>
    ''' Takes an Integer compared against EnumGameStatus members; the ARGB forms use alpha 255, so
    ''' every listed colour is opaque.
    ''' </summary>
    Public Function GetStatusColor(ByVal status As Integer) As Color
        Select Case status
            Case EnumGameStatus.NotSet
                ' Nothing for the Color structure is Color.Empty, which callers can treat as "no
                ' colour". The same value is returned for any unlisted status.
                Return Nothing
            Case EnumGameStatus.Unplayed
                Return Color.FromArgb(255, 211, 35, 59)
            Case EnumGameStatus.NextGame
                Return Color.Orange
            Case EnumGameStatus.FromTimeToTime
                Return Color.FromArgb(255, 255, 255, 157)
            Case EnumGameStatus.Finished
                Return Color.LimeGreen
            Case EnumGameStatus.Mastered
                Return Color.FromArgb(255, 141, 179, 226)
            Case EnumGameStatus.CurrentlyPlaying
                Return Color.YellowGreen
            Case EnumGameStatus.Abandoned
                Return Color.Gray
            Case EnumGameStatus.Paused
                Return Color.MediumPurple
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Text that matches none of the nine translations returns NotSet, the same result as the
    ''' NotSet translation itself.
    ''' </summary>
    Public Function GetEnumGameStatusFromLocalizedText(text As String) As EnumGameStatus
        Select Case text
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.NotSet))
                Return EnumGameStatus.NotSet
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.Unplayed))
                Return EnumGameStatus.Unplayed
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.NextGame))
                Return EnumGameStatus.NextGame
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.CurrentlyPlaying))
                Return EnumGameStatus.CurrentlyPlaying
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.FromTimeToTime))
                Return EnumGameStatus.FromTimeToTime
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.Paused))
                Return EnumGameStatus.Paused
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.Finished))
                Return EnumGameStatus.Finished
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.Abandoned))
                Return EnumGameStatus.Abandoned
            Case LangManager.Instance.GetString([Enum].GetName(GetType(EnumGameStatus), EnumGameStatus.Mastered))
                Return EnumGameStatus.Mastered
        End Select
        Return EnumGameStatus.NotSet
    End Function

    ''' <summary>
    ''' Maps the UI's two-letter language code to an Amazon domain suffix, for example "jp" to
    ''' amazon.co.jp and "uk" to amazon.co.uk. Any unlisted code, like "us", uses amazon.com.
    ''' </summary>
    Public Function GetAmazonSearchLink(g As Game, Optional ByVal OverrideName As String = "") As String
        Dim country As String = "com"
        Select Case LangManager.Instance.GetTwoLetterISOLanguageName.ToLowerInvariant
            Case "br"
                country = "br"
            Case "ca"
                country = "ca"
            Case "cn"
                country = "cn"
            Case "de"
                country = "de"
            Case "es"
                country = "es"
            Case "fr"
                country = "fr"
            Case "in"
                country = "in"
            Case "it"
                country = "it"
            Case "jp"
                country = "co.jp"
            Case "uk"
                country = "co.uk"
            Case "nl"
                country = "nl"
            Case "mx"
                country = "com.mx"
            Case "us"
                country = "com"
            Case Else
                country = "com"
        End Select
        ' The keyword is OverrideName when non-empty, else the game name. The platform name is
        ' appended after a space when the option is on, and the whole keyword is escaped once, so
        ' "Halo" plus "Xbox" becomes "Halo%20Xbox".
        Return "http://www.amazon." & country & "/gp/search?ie=UTF8&camp=1642&creative=6746&index=videogames&keywords=" & Uri.EscapeDataString((If(String.IsNullOrEmpty(OverrideName), g.Name, OverrideName)) & If(Options.Instance.PlatformNameAmazonSearch = True, " " & GetPlatformName(g.IdPlatform), "")) & "&linkCode=ur2&tag=YOUR_ASSOCIATE_TAG"
    End Function

    ''' <summary>
    ''' Returns the id of the picture to display as a string. ForceNoCover short-circuits to the
    ''' placeholder id, with a French variant when the UI language is "fr" and the English one
    ''' otherwise.
    ''' </summary>
    Public Function GetIdCoverPicture(g As Game) As String
        If ForceNoCover Then
            If LangManager.Instance.GetTwoLetterISOLanguageName = "fr" Then
                Return StaticInfos.NOPICTUREGUID_fr
            Else
                Return StaticInfos.NOPICTUREGUID_en
            End If

        End If
        Select Case Options.Instance.PreferredTypeCover
            Case EnumCoverType.MainCover
                ' Guid.ToString yields lowercase hex, so the id is uppercased before comparing it
                ' with StaticInfos.NOPICTUREGUID.
                If g.IdCoverPicture.ToString.ToUpper = StaticInfos.NOPICTUREGUID Then
                    If LangManager.Instance.GetTwoLetterISOLanguageName = "fr" Then
                        Return StaticInfos.NOPICTUREGUID_fr
                    Else
                        Return StaticInfos.NOPICTUREGUID_en
                    End If
                Else
                    Return g.IdCoverPicture.ToString
                End If
            ' Any preferred type other than MainCover uses the platform-dependent cover.
            Case Else
                ' Either the generic placeholder or an unset Guid counts as "no cover". The
                ' fallback then returns the main cover id as stored, without the localized
                ' substitution the MainCover branch does.
                If g.IdCoverPicturePfDependent.ToString.ToUpper = StaticInfos.NOPICTUREGUID Or g.IdCoverPicturePfDependent = System.Guid.Empty Then
                    If LangManager.Instance.GetTwoLetterISOLanguageName = "fr" Then
                        If Options.Instance.RevertBackToMainCoverIfNull Then
                            Return g.IdCoverPicture.ToString
                        Else
                            Return StaticInfos.NOPICTUREGUID_fr
                        End If
                    Else
                        If Options.Instance.RevertBackToMainCoverIfNull Then
                            Return g.IdCoverPicture.ToString
                        Else
                            Return StaticInfos.NOPICTUREGUID_en
                        End If
                    End If
                Else
                    Return g.IdCoverPicturePfDependent.ToString
                End If
        End Select

    End Function

    ''' <summary>
    ''' Books get the generic NOPICTUREGUID under ForceNoCover, not a localized variant. Only
    ''' MainCover returns the book's own id; for any other preferred type the function reaches its
    ''' end and returns Nothing.
    ''' </summary>
    Public Function GetIdCoverPicture(b As Data.Book) As String
        If ForceNoCover Then
            Return StaticInfos.NOPICTUREGUID
        End If
        Select Case Options.Instance.PreferredTypeCover
            Case EnumCoverType.MainCover
                Return b.IdCoverPicture.ToString
        End Select

    End Function

    ''' <summary>
    ''' Returns the stored id as is, with no placeholder substitution.
    ''' </summary>
    Public Function GetIdBackDropPicture(g As Game) As String
        Return g.IdBackDropPicture.ToString
    End Function

    ''' <summary>
    ''' Counts games per platform name and binds them to the chart. It adds a series and then
    ''' configures Series(0), so the chart is expected to arrive with no series.
    ''' </summary>
    Public Sub GetGamesByPlatformChart(ByRef chart As DataVisualization.Charting.Chart, ByVal elementsNumber As Integer)

        ' The inner join drops games whose IdPlatform matches no platform. The collection filter
        ' keeps all games under All; otherwise it keeps games whose IsWishList equals whether the
        ' mode is WishlistOnly. Current keeps games with a set release date not after now, and
        ' Future keeps later or unset ones, so an undated game shows under All and Future only.
        ' Platforms sharing a name merge into one bar.
        Dim query = From g As Game In CType(IntelligentList(EnumCollectionType.Game), IEnumerable)
                    Join p In PPlatformList
                        On g.IdPlatform Equals p.Id
                    Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All Or (g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing))))
                    Group p By Name = p.Name Into Group
                    Select New With {.Name = Name,
                                     .TotalGames = Group.Count()}


        ' Points exist only after DataBind, so the colour loop below must follow it.
        chart.DataSource = query
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        chart.Series(0).XValueMember = "Name"
        chart.Series(0).YValueMembers = "TotalGames"
        ' X values are category names, so the label format is cleared and the interval types are
        ' left on Auto.
        chart.Series(0).XValueType = DataVisualization.Charting.ChartValueType.String
        chart.Series(0).SmartLabelStyle.Enabled = True
        chart.ChartAreas(0).AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.ChartAreas(0).AxisX.LabelStyle.Format = ""
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Auto
        chart.DataBind()

        ' Each point's axis label is the grouped platform name, which GetPlatform uses to find the
        ' user's colour for that bar.
        If Options.Instance.StatsUserDefinedColors = True Then
            For Each datapoint In chart.Series(0).Points
                datapoint.Color = Instance.GetPlatform(datapoint.AxisLabel).Color

            Next
        End If

    End Sub

    ''' <summary>
    ''' Counts games per purchase year with the same display filters. A PurchaseDate year of 1 is
    ''' the default Date, meaning no purchase date, and is excluded.
    ''' </summary>
    Public Sub GetGamesByPurchaseYearChart(ByRef chart As DataVisualization.Charting.Chart, ByVal elementsNumber As Integer)

        ' Each year becomes 1 January of that year. Two games bought in different months of one
        ' year give a single point with TotalGames 2.
        Dim query = From g As Game In CType(IntelligentList(EnumCollectionType.Game), IEnumerable)
                    Where ((Instance._gamesDisplayCollection = GamesDisplayCollection.All Or (g.IsWishList = (Instance._gamesDisplayCollection = GamesDisplayCollection.WishlistOnly))) And ((Instance._gamesDisplayRelease = GamesDisplayRelease.All) Or (Instance._gamesDisplayRelease = GamesDisplayRelease.Current AndAlso g.ReleaseDate <= Date.Now AndAlso g.ReleaseDate <> Nothing) Or (Instance._gamesDisplayRelease = GamesDisplayRelease.Future AndAlso (g.ReleaseDate > Date.Now Or g.ReleaseDate = Nothing)))) And g.PurchaseDate.Year <> 1
                    Group g By Year = g.PurchaseDate.Year Into Group
                    Select New With {.Year = New Date(Year, 1, 1), .TotalGames = Group.Count()}


        chart.DataSource = query
        chart.Series.Add(LangManager.Instance.GetString("SerieNumberGames"))
        chart.Series(0).XValueMember = "Year"
        chart.Series(0).YValueMembers = "TotalGames"
        ' A date X axis with yearly intervals and a "yyyy" label format shows one tick per year,
        ' labelled by the year alone.
        chart.Series(0).XValueType = DataVisualization.Charting.ChartValueType.Date
        chart.ChartAreas(0).AxisX.IntervalType = DataVisualization.Charting.DateTimeIntervalType.Years
        chart.ChartAreas(0).AxisX.LabelStyle.Format = "yyyy"
        chart.ChartAreas(0).AxisX.IntervalOffsetType = DataVisualization.Charting.DateTimeIntervalType.Years
        chart.DataBind()

    End Sub
#End Region

End Class
