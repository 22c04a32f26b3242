Imports CollectionXT.Parsers.Common
Imports CollectionXT.Parsers.Providers
Imports ComponentFactory.Krypton.Navigator
Imports ImageListView.CustomRenderers
Imports JDHSoftware.Krypton.Toolkit
Imports log4net
Imports log4net.Core
Imports Newtonsoft.Json

Public Class Options

    Private settingsPath As String = PublicFcts.GetSettingsFile()

    Public Property LastDBCompactedDate As Long = 0
    Public Property UseFormChrome As Boolean = True

    ''' <summary>
    ''' Do we check for updates and which kind?
    ''' </summary>
    Public Property CheckUpdates As Utils.EnumCheckUpdates = Utils.EnumCheckUpdates.BetaDeveloper

    Public Property BetaHash As String = ""

    ''' <summary>
    ''' When resizing the main window, if set to true this will try to rearrange the right side panel elements
    ''' with the available height
    ''' </summary>
    Public Property RearrangeWorkspace As Boolean = True

    Public Property SelectedPalette As String = "5"
    Public Property CustomPaletteSelected As String = String.Empty
    ''' <summary>
    ''' For the search online button, what is the preferred provider
    ''' </summary>
    Public Property PreferredProvider As Integer = 1

    Public Property AutoCheckUpdates As Boolean = True
    Public Property CloudAccount As String = ""
    Public Property CloudAPIKey As String = ""
    Public Property WorkspaceLayout As String = ""
    Public Property FolderCounter As Boolean = True
    Public Property LoadAndSaveLayout As Boolean = True
    Public Property EmailCrash As String = ""
    Public Property HideWishListOncePurchased As Boolean = True

    ''' <summary>
    ''' If set to true, will refresh the stats when navigating, otherwise will display all collection in own tab
    ''' </summary>
    Public Property GridStatsChangeOnNavigation As Boolean = False

    Public Property LoggingLevelThreshold As Level = Level.Error

    Public Property Logging As Boolean = False

    ''' <summary>
    ''' Allow sending anonymous data (otherwise muted)
    ''' </summary>
    Public Property AnalyticsData As Boolean = True

    Public Property LoadAndSaveFilters As Boolean = True
    Public Property HTMLTemplate As String

    ''' <summary>
    ''' How to display the Games editor, if true folders are expanded
    ''' </summary>
    Public Property DefaultCellStyle As NavigatorMode = NavigatorMode.HeaderBarCheckButtonHeaderGroup

    ''' <summary>
    ''' for back compatibility, convert DLC into TreeGridGames Child
    ''' </summary>
    Public Property DLCInTreeGrid As Boolean = True

    '' for back compatibility, convert DLC into GamesDetailsData.HasDLC + DLCCount
    Public Property DLCAggregateData As Boolean = True

    Public Property StatsUserDefinedColors As Boolean = True

    Public Property GiantBombApi As String = ""

    Public Property ShowWelcomeScreen As Boolean = True

    Public Property PlatformNameAmazonSearch As Boolean = False

    Public Property EnableStoreIcons As Boolean = True

    Public Property StartupGame As EnumStartupGame = EnumStartupGame.FirstVisible

    Public Property SteamImportParameters As New SteamImportParameters

    Public Property OneDriveRefreshToken As String = ""

    ''' <summary>
    ''' The OneDrive token date starts at the latest possible date.
    ''' </summary>
    Public Property OneDriveTokenValidDate As Date = Date.MaxValue

    Public Property XboxApi As String = ""
    Public Property XboxApiXuid As String = ""

    Public Property XboxImportParameters As New XboxImportParameters

    Public Property IGDBApiToken As String = ""
    ''' <summary>
    ''' The IGDB expiry starts at the earliest possible date until a token is stored.
    ''' </summary>
    Public Property IGDBApiTokenExpiresDate As Date = Date.MinValue

    Public Property PreferredTypeCover As EnumCoverType = EnumCoverType.MainCover

    Public Property RevertBackToMainCoverIfNull As Boolean = False

    Public Property DisplayBackDropOnHTML As Boolean = True

    Public Property PreferredThumbnailsSubTextType As EnumTypeSubDisplay = EnumTypeSubDisplay.None

    ''' <summary>
    ''' Displays DLC parent or as a grid in the grid editor
    ''' </summary>
    Public Property DisplayDLC As Boolean

    Public Property CollectionType As EnumCollectionType = EnumCollectionType.Game

    ''' <summary>
    ''' Display if the the owned collection based on number of acquired dlc ?
    ''' </summary>
    Public Property ChartCollectedSlice As Boolean = True

    ''' <summary>
    ''' Private so Instance is the only way to create the object, apart from JSON
    ''' deserialization. A template value stored in the file overrides this culture choice.
    ''' </summary>
    Private Sub New()
        If Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "fr" Then
            HTMLTemplate = "GameDetailsSmallCover_fr.xslt"
        Else
            HTMLTemplate = "GameDetailsSmallCover.xslt"
        End If
    End Sub

    Private Shared _instance As Options = Nothing
    Private Shared ReadOnly mylock As New Object

    Public Shared ReadOnly Property Instance As Options
        Get
            ' The lock stops two threads that both see Nothing from each creating an instance.
            SyncLock mylock
                If _instance Is Nothing Then
                    _instance = New Options
                End If
            End SyncLock
            Return _instance
        End Get
    End Property

    Public Sub Initialize()
        If IO.File.Exists(settingsPath) Then
            Dim s As String = IO.File.ReadAllText(settingsPath)
            Try
                Dim settings = New JsonSerializerSettings()
                settings.Converters.Add(New JsonLog4netLevelConverter())
                ' Deserializing replaces the shared instance, so references taken from
                ' Instance before this call keep the defaults. Properties missing from the
                ' file keep their initializer values. The converter is needed to read the
                ' log4net Level property.
                _instance = JsonConvert.DeserializeObject(Of Options)(s, settings)
            Catch ex As Exception
                PublicFcts.CrashException(ex, True)
            End Try
        Else
            ' File doesn't exist, creating a settings file with the default values.
            Save()
        End If
    End Sub

    ''' <summary>
    ''' Retreive the api key for specific provider if exists
    ''' </summary>
    ''' <param name="provider"></param>
    ''' <returns></returns>
    Public Function GetApiKey(provider As GameProviders) As ApiKey
        Select Case provider

            Case GameProviders.GiantBomb
                ' The GiantBomb key has no expiry, so Date.MaxValue is used.
                Return New ApiKey(GiantBombApi, Date.MaxValue)

            Case GameProviders.IGDB
                Return New ApiKey(IGDBApiToken, IGDBApiTokenExpiresDate)

            Case Else
                ' Providers without a stored key get an empty ApiKey rather than Nothing.
                Return New ApiKey

        End Select
    End Function

    ''' <summary>
    ''' Update the api key for specific provider
    ''' </summary>
    Public Sub UpdateApiKeyIfNeeded(prov As GameProviders, api As ApiKey)

        Select Case prov
            Case GameProviders.IGDB
                ' Only IGDB tokens are written back. The file is saved only when the token or
                ' its expiry has changed, so repeated calls with the same key do not rewrite
                ' the settings.
                If (IGDBApiToken <> api.Token) Or (IGDBApiTokenExpiresDate <> api.ExpiresDateTime) Then
                    IGDBApiToken = api.Token
                    IGDBApiTokenExpiresDate = api.ExpiresDateTime
                    Save()
                End If
        End Select

    End Sub

    Public Sub Save()

        ' File.CreateText throws if its folder is missing, so the application data folder is
        ' created first.
        If Not IO.Directory.Exists(PublicFcts.GetApplicationDataFolder()) Then
            IO.Directory.CreateDirectory(PublicFcts.GetApplicationDataFolder())
        End If

        ' Public properties are written, including those left at their defaults; the private
        ' settingsPath field is not.
        Dim output As String = JsonConvert.SerializeObject(Me, Formatting.Indented)

        Try
            ' CreateText overwrites any existing settings file completely.
            Using sw As IO.StreamWriter = IO.File.CreateText(settingsPath)
                sw.Write(output)
                sw.Close()
            End Using
        Catch ex As Exception
            PublicFcts.CrashException(ex, True)
        End Try

    End Sub

End Class

#Region "Comparers"

Public Class PriorityComparer : Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        ' Nothing sorts after every non-null entry, and two Nothing values are equal.
        If x Is Nothing AndAlso y Is Nothing Then
            Return 0
        End If
        If x Is Nothing AndAlso y IsNot Nothing Then
            Return 1
        End If
        If x IsNot Nothing AndAlso y Is Nothing Then
            Return -1
        End If

        ' Both values are compared through their string form, so any object whose text maps to
        ' a priority can be sorted. The order follows WishListPriority.CompareTo.
        Dim wx As WishListPriority = PriorityTranslation.GetWishListPriorityValue(x.ToString)
        Dim wy As WishListPriority = PriorityTranslation.GetWishListPriorityValue(y.ToString)

        Return wx.CompareTo(wy)

    End Function

End Class

#End Region
