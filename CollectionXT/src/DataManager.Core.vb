Imports System.IO
Imports CollectionXT.Data
Imports Microsoft.Data.Sqlite

''' <summary>
''' The core of DataManager: the single instance, the in-memory lists loaded from the database,
''' the filter and display state, the totals and the Create methods.
''' </summary>
Partial Public NotInheritable Class DataManager

#Region "Instance and state"
    ''' <summary>
    ''' Lazy builds the single DataManager on the first read of Instance, once even if threads race
    ''' (its default mode). The constructor is private, so no other instance can exist.
    ''' </summary>
    Private Shared ReadOnly _instance As New Lazy(Of DataManager)(Function() New DataManager())

    Public Shared ReadOnly Property Instance As DataManager
        Get
            Return _instance.Value
        End Get
    End Property

    ''' <summary>
    ''' Starts with empty lists and one current filter set, and lets the data layer translate enum
    ''' names and show crashes through this program.
    ''' </summary>
    Private Sub New()
        ' Every list starts empty rather than Nothing, so code that reads them before Initialize
        ' sees no items.
        PGameList = New List(Of Game)
        PPlatformList = New List(Of Platform)
        PDevelopersList = New List(Of Developer)
        PPublisherList = New List(Of Publisher)
        PStoreList = New List(Of Store)
        PFormatList = New List(Of Format)
        PGenreList = New List(Of Genre)
        PTagsList = New List(Of Tag)
        PBookList = New List(Of Data.Book)
        PSyncList = New List(Of SyncItem)
        PFilterListSets = New List(Of FilterSet) From {New FilterSet(LangManager.Instance.GetString("LayoutDefaultName"), True)}
        ' Filtering starts on the default set that was just created.
        PCurrentFilterItemsList = PFilterListSets(0).List
        ' Localize is pointed at the language manager, so the data layer's enum names come out in
        ' the user's language.
        PublicFcts.Localize = AddressOf LangManager.Instance.GetString
        ' The constructor runs once, so the crash handler is attached once.
        AddHandler PublicFcts.CrashReported, AddressOf ShowCrashForm
    End Sub

    Private Shared Sub ShowCrashForm(ex As Exception, analytics As Boolean)
        ' ShowDialog blocks until the user closes the crash window; Close then releases it.
        Dim crash As New CrashForm(ex, analytics) : crash.ShowDialog() : crash.Close()
    End Sub

    Public Property CollectionType As EnumCollectionType
    Public Property ForceNoCover As Boolean
    Public Property TotalDependFilters As Boolean

    ''' <summary>
    ''' The chart queries read these display modes when they are bound, through Instance.
    ''' </summary>
    Public _gamesDisplayCollection As GamesDisplayCollection
    Public _gamesDisplayRelease As GamesDisplayRelease
    Public _gamesNavigation As GamesNavigation

    Public Property PGameList As List(Of Game)
    ''' <summary>The games that pass the active filters; Nothing while no filter is active.</summary>
    Public Property PGameListFiltered As List(Of Game)
    Public Property PPlatformList As List(Of Platform)
    Public Property PDevelopersList As List(Of Developer)
    Public Property PPublisherList As List(Of Publisher)
    Public Property PStoreList As List(Of Store)
    Public Property PFormatList As List(Of Format)
    Public Property PGenreList As List(Of Genre)
    Public Property PTagsList As List(Of Tag)
    Public Property PBookList As List(Of Data.Book)
    Public Property PSyncList As List(Of SyncItem)
    ''' <summary>The List of the current filter set.</summary>
    Public Property PCurrentFilterItemsList As List(Of FilterItem)
    Public Property PFilterListSets As List(Of FilterSet)

    ''' <summary>
    ''' Only the backing field changes this value; IntelligentList reads the same field to choose
    ''' between the full and the filtered game list.
    ''' </summary>
    Public ReadOnly Property IsFiltered As Boolean
        Get
            Return _isFiltered
        End Get
    End Property

    Public Function IsFilteredBySearch() As Boolean
        ' A Nothing filter list, or one with no search item, gives False.
        Return PCurrentFilterItemsList IsNot Nothing AndAlso PCurrentFilterItemsList.Any(Function(x) x.IsSearchFilter)
    End Function

    ''' <summary>
    ''' The items of a collection as shown: the filtered games while a filter is active, the books,
    ''' or nothing for a collection without items.
    ''' </summary>
    Public Function IntelligentList(type As EnumCollectionType) As IList
        Select Case type
            Case EnumCollectionType.Game
                Return If(_isFiltered, PGameListFiltered, PGameList)
            Case EnumCollectionType.Book
                Return PBookList
            Case Else
                ' A new empty list on each call, so anything added to it is lost.
                Return New List(Of Object)
        End Select
    End Function

    ''' <summary>
    ''' These totals are refreshed through UpdateTotals, which CreateGame calls after adding a game.
    ''' </summary>
    Public Property TotalHours As Double
    Public Property TotalInitialCost As Decimal
    Public Property TotalRealCost As Decimal
    Public Property TotalAvgPrice As Decimal
    Public Property TotalAvgPricePerHour As Decimal
    Public Property TotalGamesPlayed As Integer
    Public Property TotalGamesOwned As Integer
    Public Property TotalDigital As Integer
    Public Property CurrentTotal As Integer
#End Region

#Region "Load"
    ''' <summary>
    ''' Loads every list from the database (the lists first, then the games with their tags,
    ''' genres and price history, the books and the sync list) and applies the current filters.
    ''' </summary>
    Public Sub Initialize(collectType As EnumCollectionType)
        CollectionType = collectType
        ' One connection, chosen by the collection type, serves every read below.
        Dim conn As SqliteConnection = DatabaseWrapper.Instance(collectType).Connection

        ' The lookup tables are read before the games and before the link tables, because GetTag
        ' and GetGenre at the link step search these lists.
        PPlatformList = ReadList(conn, "SELECT * FROM Platform;", Function(r)
                                                                      Dim p As New Platform With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdPlatform"), .Name = SQLiteHelper.GetSQLiteString(r, "Name"),
                                                                          .URL = SQLiteHelper.GetSQLiteString(r, "Url"), .Keywords = SplitKeywords(SQLiteHelper.GetSQLiteString(r, "Keywords"))}
                                                                      Dim c As Color = SQLiteHelper.GetSQLiteColor(r, "Color")
                                                                      ' An empty colour from the column leaves the
                                                                      ' platform's own default colour in place.
                                                                      If Not c.IsEmpty Then p.Color = c
                                                                      ' The picture file is named after the Id, so the Id
                                                                      ' must be set before this call.
                                                                      p.Image = ReadListImage(PublicFcts.GetImagesListPlatformFolder(), p.Id)
                                                                      Return ReadSync(p, r)
                                                                  End Function)
        PDevelopersList = ReadList(conn, "SELECT * FROM Developer;", Function(r) ReadSync(New Developer With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdDeveloper"), .Name = SQLiteHelper.GetSQLiteString(r, "Name"), .Website = SQLiteHelper.GetSQLiteString(r, "Url")}, r))
        PPublisherList = ReadList(conn, "SELECT * FROM Publisher;", Function(r) ReadSync(New Publisher With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdPublisher"), .Name = SQLiteHelper.GetSQLiteString(r, "Name"), .Website = SQLiteHelper.GetSQLiteString(r, "Url")}, r))
        PStoreList = ReadList(conn, "SELECT * FROM Store;", Function(r)
                                                                Dim s As New Store With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdStore"), .Name = SQLiteHelper.GetSQLiteString(r, "Name"), .Website = SQLiteHelper.GetSQLiteString(r, "Url")}
                                                                s.Image = ReadListImage(PublicFcts.GetImagesListStoreFolder(), s.Id)
                                                                Return ReadSync(s, r)
                                                            End Function)
        PFormatList = ReadList(conn, "SELECT * FROM Format;", Function(r) ReadSync(New Format With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdFormat"), .Name = SQLiteHelper.GetSQLiteString(r, "Name"), .Type = CType(SQLiteHelper.GetSQLiteInt32(r, "Type"), EnumGameFormatType)}, r))
        PGenreList = ReadList(conn, "SELECT * FROM Genre;", Function(r) ReadSync(New Genre With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdGenre"), .Title = SQLiteHelper.GetSQLiteString(r, "Title"), .Keywords = SplitKeywords(SQLiteHelper.GetSQLiteString(r, "Keywords"))}, r))
        PTagsList = ReadList(conn, "SELECT * FROM Tag;", Function(r) ReadSync(New Tag With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdTag"), .Name = SQLiteHelper.GetSQLiteString(r, "Name"), .BackColor = SQLiteHelper.GetSQLiteColor(r, "BackColor"), .ForeColor = SQLiteHelper.GetSQLiteColor(r, "ForeColor")}, r))

        ' ToLookup groups the links by game: the rows (5, A), (5, B), (7, A) give game 5 the tags
        ' A and B and game 7 tag A, and a game with no row gets an empty sequence rather than an
        ' error.
        Dim gameTags = ReadList(conn, "SELECT IdGame, IdTag FROM Games_Tags;", Function(r) Tuple.Create(SQLiteHelper.GetSQLiteInt32(r, "IdGame"), GetTag(SQLiteHelper.GetSQLiteInt32(r, "IdTag")))).ToLookup(Function(x) x.Item1, Function(x) x.Item2)
        Dim gameGenres = ReadList(conn, "SELECT IdGame, IdGenre FROM Games_Genres;", Function(r) Tuple.Create(SQLiteHelper.GetSQLiteInt32(r, "IdGame"), GetGenre(SQLiteHelper.GetSQLiteInt32(r, "IdGenre")))).ToLookup(Function(x) x.Item1, Function(x) x.Item2)
        ' Price history rows are grouped by the IdGame that ReadPriceHistory fills.
        Dim gamePrices = ReadList(conn, "SELECT * FROM PriceHistory;", AddressOf ReadPriceHistory).ToLookup(Function(x) x.IdGame)
        PGameList = ReadList(conn, "SELECT * FROM Game;", AddressOf ReadGame)
        For Each g As Game In PGameList
            ' A link to an entry that no longer exists is left out.
            g.Tags = gameTags(g.Id).Where(Function(x) x IsNot Nothing).ToList()
            ' Genres follow the same rule as tags.
            g.Genres = gameGenres(g.Id).Where(Function(x) x IsNot Nothing).ToList()
            g.PriceHistory = gamePrices(g.Id).ToList()
            ' The Parent values start as the game's own, and UpdateProfitability and
            ' UpdatePricePerHour read only the Parent values, so these two lines must run first.
            g.PurchasePriceParent = g.PurchasePrice
            g.TimePlayedParent = g.TimePlayed
            UpdateProfitability(g)
            UpdatePricePerHour(g)
        Next
        ' This second pass starts only after the first loop has finished for every game, so each
        ' game, DLC included, already has its links, prices and Parent values when a non-DLC game
        ' is processed.
        For Each g As Game In PGameList.Where(Function(x) Not x.IsDlc).ToList()
            UpdateInMemoryFields(g)
        Next

        PBookList = BookDataManager.GetBooks(conn).ToList()
        PSyncList = ReadList(conn, "SELECT TableName, LastUSN FROM Sync;", Function(r) New SyncItem With {.Table = CType(SQLiteHelper.GetSQLiteInt32(r, "TableName"), SyncTableNames), .LastUSN = SQLiteHelper.GetSQLiteInt32(r, "LastUSN")})

        ' The flag is set before filtering so that FilterGames sees a loaded manager.
        _isInitialized = True
        ' Filtering runs only when a current filter list exists.
        If PCurrentFilterItemsList IsNot Nothing Then FilterGames()
    End Sub

    ''' <summary>
    ''' Reads every row in the order the query returns them, and an empty table gives an empty list.
    ''' The reader and the command are disposed even if read throws.
    ''' </summary>
    Private Shared Function ReadList(Of T)(conn As SqliteConnection, sql As String, read As Func(Of SqliteDataReader, T)) As List(Of T)
        Dim list As New List(Of T)
        Using cmd As New SqliteCommand(sql, conn)
            Using r As SqliteDataReader = cmd.ExecuteReader()
                While r.Read()
                    list.Add(read(r))
                End While
            End Using
        End Using
        Return list
    End Function

    ''' <summary>
    ''' Every table read through this must have USN, RemoteGuid and IsDirty columns. The same item
    ''' is returned so that the call can wrap an object initializer.
    ''' </summary>
    Private Shared Function ReadSync(Of T As ISyncable)(item As T, r As SqliteDataReader) As T
        item.USN = SQLiteHelper.GetSQLiteInt32(r, "USN")
        item.RemoteGuid = SQLiteHelper.GetSQLiteGUID(r, "RemoteGuid")
        item.IsDirty = SQLiteHelper.GetSQLiteBoolean(r, "IsDirty")
        Return item
    End Function

    Private Shared Function SplitKeywords(text As String) As List(Of String)
        ' Empty pieces are dropped and nothing is trimmed: "a,,b" gives "a" and "b", while "a, b"
        ' gives "a" and " b". Split is called on text directly, so text must not be Nothing.
        Return text.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries).ToList()
    End Function

    ''' <summary>
    ''' The entry's picture file, read into memory so that the editor can replace the file.
    ''' </summary>
    Private Shared Function ReadListImage(folder As String, id As Integer) As Image
        ' The folder must end with a separator, since the name is appended directly: Id 12 gives
        ' "12.png" inside it.
        Dim file As String = folder & id.ToString() & ".png"
        If Not IO.File.Exists(file) Then Return Nothing
        ' The MemoryStream is not disposed, because an image made by Image.FromStream needs its
        ' stream for as long as the image lives.
        Return Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(file)))
    End Function

    Private Shared Function ReadPriceHistory(r As SqliteDataReader) As PriceHistory
        ' The date, price, URL and store of one price-history row are kept together with the game
        ' it belongs to.
        Return ReadSync(New PriceHistory With {.Id = SQLiteHelper.GetSQLiteInt32(r, "IdPriceHistory"), .IdGame = SQLiteHelper.GetSQLiteInt32(r, "IdGame"),
                                               .HistoryDate = SQLiteHelper.GetSQLiteDateTime(r, "DateTime"), .HistoryPrice = SQLiteHelper.GetSQLiteDecimal(r, "Price"),
                                               .URL = SQLiteHelper.GetSQLiteString(r, "URL"), .IdStore = SQLiteHelper.GetSQLiteInt32(r, "IdStore")}, r)
    End Function

    Private Shared Function ReadGame(r As SqliteDataReader) As Game
        ' Tags, genres and price history are not in the Game row; Initialize attaches them after
        ' all rows are read.
        Return ReadSync(New Game With {
            .Id = SQLiteHelper.GetSQLiteInt32(r, "IdGame"),
            .Name = SQLiteHelper.GetSQLiteString(r, "Name"),
            .IdPlatform = SQLiteHelper.GetSQLiteInt32(r, "IdPlatform"),
            .IdDeveloper = SQLiteHelper.GetSQLiteInt32(r, "IdDeveloper"),
            .IdPublisher = SQLiteHelper.GetSQLiteInt32(r, "IdPublisher"),
            .IdStore = SQLiteHelper.GetSQLiteInt32(r, "IdStore"),
            .Description = SQLiteHelper.GetSQLiteString(r, "Description"),
            .ReleaseDate = SQLiteHelper.GetSQLiteDateTime(r, "ReleaseDate"),
            .PurchaseDate = SQLiteHelper.GetSQLiteDateTime(r, "PurchaseDate"),
            .IdCoverPicture = SQLiteHelper.GetSQLiteGUID(r, "IdCoverPicture"),
            .InitialPrice = SQLiteHelper.GetSQLiteDecimal(r, "InitialPrice"),
            .LowestPrice = SQLiteHelper.GetSQLiteDecimal(r, "LowestPrice"),
            .PurchasePrice = SQLiteHelper.GetSQLiteDecimal(r, "PurchasePrice"),
            .TimePlayed = SQLiteHelper.GetSQLiteTimeSpan(r, "TimePlayed"),
            .Rating = SQLiteHelper.GetSQLiteInt32(r, "Rating"),
            .IdDLC = SQLiteHelper.GetSQLiteInt32(r, "IdDLC"),
            .WishlistPriority = CType(SQLiteHelper.GetSQLiteInt32(r, "WishlistPriority"), WishListPriority),
            .Comments = SQLiteHelper.GetSQLiteString(r, "Comments"),
            .CDKey = SQLiteHelper.GetSQLiteString(r, "CDKey"),
            .Status = SQLiteHelper.GetSQLiteInt32(r, "Status"),
            .ESD = CType(SQLiteHelper.GetSQLiteInt32(r, "ESD"), ESD),
            .IdTheGamesDB = SQLiteHelper.GetSQLiteString(r, "IdTheGamesDB"),
            .IdGiantBomb = SQLiteHelper.GetSQLiteString(r, "IdGiantBomb"),
            .UrlGiantBomb = SQLiteHelper.GetSQLiteString(r, "UrlGiantBomb"),
            .IdAmazon = SQLiteHelper.GetSQLiteString(r, "IdAmazon"),
            .IdSteam = SQLiteHelper.GetSQLiteString(r, "IdSteam"),
            .ExecutablePath = SQLiteHelper.GetSQLiteString(r, "ExecutablePath"),
            .ExecutableParameters = SQLiteHelper.GetSQLiteString(r, "ExecutableParameters"),
            .IdFormat = SQLiteHelper.GetSQLiteInt32(r, "IdFormat"),
            .IsPurchased = SQLiteHelper.GetSQLiteBoolean(r, "IsPurchased"),
            .IdXbox = SQLiteHelper.GetSQLiteString(r, "IdXbox"),
            .IdIGDB = SQLiteHelper.GetSQLiteString(r, "IdIGDB"),
            .UrlIGDB = SQLiteHelper.GetSQLiteString(r, "UrlIGDB"),
            .IdCoverPicturePfDependent = SQLiteHelper.GetSQLiteGUID(r, "IdCoverPicturePfDependent"),
            .IdBackDropPicture = SQLiteHelper.GetSQLiteGUID(r, "IdBackDropPicture"),
            .StartDate = SQLiteHelper.GetSQLiteDateTime(r, "StartDate"),
            .EndDate = SQLiteHelper.GetSQLiteDateTime(r, "EndDate"),
            .Hidden = SQLiteHelper.GetSQLiteBoolean(r, "Hidden")}, r)
    End Function
#End Region

#Region "Create"
    ''' <summary>
    ''' Inserts the game with its tag and genre links and its price history (as new rows of the
    ''' new game), adds it to PGameList and writes its pictures, as UpdateGame does.
    ''' </summary>
    Public Sub CreateGame(ByVal g As Game)
        ' The Game collection's connection is used whatever CollectionType is set.
        Dim conn As SqliteConnection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
        ' The game row, its links and its price history share one transaction. Leaving the Using
        ' block without Commit rolls it back, so a failure anywhere before the commit leaves no
        ' partial rows.
        Using t As SqliteTransaction = conn.BeginTransaction()
            ' The same command object is reused for the game row and for every link row.
            Using cmd As New SqliteCommand()
                cmd.Connection = conn
                cmd.Transaction = t
                ' Values bind by position to @p0 to @p39, so a new column must be added at the
                ' same place in both lists. Dates are written as "yyyy-MM-dd HH:mm:ss", prices in
                ' en-US culture so the separator is always a dot (12,5 under a French UI is stored
                ' as "12.5"), TimePlayed as ticks (1.5 hours is 54,000,000,000), and Booleans as 1
                ' or 0.
                SetParameterizedCommandText(cmd, "INSERT INTO Game (Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, Comments, CDKey, Status, ESD, IdTheGamesDB, IdGiantBomb, IdAmazon, IdSteam, ExecutablePath, ExecutableParameters, IdFormat, IsPurchased, IdXbox, IdIGDB, UrlGiantBomb, UrlIGDB, IdCoverPicturePfDependent, IdBackDropPicture, StartDate, EndDate, Hidden) " &
                                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24, @p25, @p26, @p27, @p28, @p29, @p30, @p31, @p32, @p33, @p34, @p35, @p36, @p37, @p38, @p39)",
                                            g.Name, g.USN, g.RemoteGuid, If(g.IsDirty, 1, 0), g.IdPlatform, g.IdDeveloper, g.IdPublisher, g.IdStore, g.Description, g.ReleaseDate.ToString("yyyy-MM-dd HH:mm:ss"), g.PurchaseDate.ToString("yyyy-MM-dd HH:mm:ss"),
                                            g.IdCoverPicture, g.InitialPrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), g.LowestPrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), g.PurchasePrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), g.TimePlayed.Ticks, g.Rating, g.IdDLC, CInt(g.WishlistPriority), g.Comments,
                                            g.CDKey, g.Status, CInt(g.ESD), g.IdTheGamesDB, g.IdGiantBomb, g.IdAmazon, g.IdSteam, g.ExecutablePath, g.ExecutableParameters, g.IdFormat, If(g.IsPurchased, 1, 0), g.IdXbox, g.IdIGDB, g.UrlGiantBomb, g.UrlIGDB, g.IdCoverPicturePfDependent, g.IdBackDropPicture, g.StartDate.ToString("yyyy-MM-dd HH:mm:ss"), g.EndDate.ToString("yyyy-MM-dd HH:mm:ss"), If(g.Hidden, 1, 0))
                cmd.ExecuteNonQuery()
                ' The new Id is read inside the same transaction, because the link rows and price
                ' history below need it.
                g.Id = SQLiteHelper.GetLastInsertRowId(conn, t)

                For Each gameTag As Tag In g.Tags
                    SetParameterizedCommandText(cmd, "INSERT INTO Games_Tags (IdGame, IdTag) VALUES (@p0, @p1)", g.Id, gameTag.Id)
                    cmd.ExecuteNonQuery()
                Next
                For Each gameGenre As Genre In g.Genres
                    SetParameterizedCommandText(cmd, "INSERT INTO Games_Genres (IdGame, IdGenre) VALUES (@p0, @p1)", g.Id, gameGenre.Id)
                    cmd.ExecuteNonQuery()
                Next
            End Using
            ' New entries, so that a pasted game does not take over its source's price history.
            g.PriceHistory = g.PriceHistory.Select(Function(ph) New PriceHistory With {.IdGame = g.Id, .HistoryDate = ph.HistoryDate, .HistoryPrice = ph.HistoryPrice, .URL = ph.URL, .IdStore = ph.IdStore}).ToList()
            ' Each copy is inserted within the same transaction, and CreatePriceHistory sets its
            ' Id.
            For Each ph As PriceHistory In g.PriceHistory
                CreatePriceHistory(ph, t)
            Next
            ' Commit runs only after every row has been written.
            t.Commit()
        End Using

        ' As loaded from the database: an imported game has no comments yet (Game.ToHTMLFile reads them).
        If g.Comments Is Nothing Then g.Comments = String.Empty
        ' The game joins the in-memory list only after the commit, so a failed insert leaves
        ' PGameList unchanged.
        PGameList.Add(g)
        ' These steps run in the same order as in Initialize (Parent values, then the ratios, then
        ' the in-memory fields), though here they run for DLC too.
        g.PurchasePriceParent = g.PurchasePrice
        g.TimePlayedParent = g.TimePlayed
        UpdateProfitability(g)
        UpdatePricePerHour(g)
        UpdateInMemoryFields(g)
        ' The totals are recomputed once the new game is in the list.
        UpdateTotals(EnumCollectionType.Game)

        ' Pictures are written after the database work, once the game has its Id.
        SaveGamePictures(g)
    End Sub

    ''' <summary>
    ''' Runs an INSERT whose values are bound as @p0, @p1, ... and returns the new row's Id.
    ''' </summary>
    Private Shared Function Insert(t As SqliteTransaction, sql As String, ParamArray values As Object()) As Integer
        ' The Game connection is always used. With t Nothing the command runs without a
        ' transaction, so each insert commits by itself.
        Dim conn As SqliteConnection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
        Using cmd As New SqliteCommand()
            SetParameterizedCommandText(cmd, sql, values)
            cmd.Connection = conn
            cmd.Transaction = t
            cmd.ExecuteNonQuery()
        End Using
        ' The last inserted rowid is read on the same connection and transaction that ran the
        ' INSERT.
        Return SQLiteHelper.GetLastInsertRowId(conn, t)
    End Function

    Public Sub CreatePlatform(ByVal p As Platform)
        ' Keywords and colour are stored as text; Initialize reads them back through
        ' SplitKeywords, which splits on commas, and GetSQLiteColor.
        p.Id = Insert(Nothing, "INSERT INTO Platform (Name, Url, Keywords, Color, USN, RemoteGuid, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                      p.Name, p.URL, PublicFcts.convertArrayToString(p.Keywords), PublicFcts.ColorToXAMLString(p.Color), p.USN, p.RemoteGuid, If(p.IsDirty, 1, 0))
        PPlatformList.Add(p)
    End Sub

    Public Sub CreateDeveloper(ByVal d As Developer)
        ' Like every Create method here, the Id is set from the insert before the item is added to
        ' its list, so the list never holds an unsaved Id.
        d.Id = Insert(Nothing, "INSERT INTO Developer (Name, Url, USN, RemoteGuid, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4)", d.Name, d.Website, d.USN, d.RemoteGuid, If(d.IsDirty, 1, 0))
        PDevelopersList.Add(d)
    End Sub

    Public Sub CreatePublisher(ByVal p As Publisher)
        p.Id = Insert(Nothing, "INSERT INTO Publisher (Name, Url, USN, RemoteGuid, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4)", p.Name, p.Website, p.USN, p.RemoteGuid, If(p.IsDirty, 1, 0))
        PPublisherList.Add(p)
    End Sub

    Public Sub CreateStore(ByVal s As Store)
        s.Id = Insert(Nothing, "INSERT INTO Store (Name, Url, USN, RemoteGuid, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4)", s.Name, s.Website, s.USN, s.RemoteGuid, If(s.IsDirty, 1, 0))
        PStoreList.Add(s)
    End Sub

    Public Sub CreateFormat(ByVal gf As Format)
        ' The column is written RemoteGUID here and RemoteGuid elsewhere; SQLite matches column
        ' names without regard to case.
        gf.Id = Insert(Nothing, "INSERT INTO Format (Name, Type, USN, RemoteGUID, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4)", gf.Name, CInt(gf.Type), gf.USN, gf.RemoteGuid, If(gf.IsDirty, 1, 0))
        PFormatList.Add(gf)
    End Sub

    Public Sub CreateGenre(ByVal g As Genre)
        g.Id = Insert(Nothing, "INSERT INTO Genre (Title, Keywords, USN, RemoteGUID, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4)", g.Title, PublicFcts.convertArrayToString(g.Keywords), g.USN, g.RemoteGuid, If(g.IsDirty, 1, 0))
        PGenreList.Add(g)
    End Sub

    Public Sub CreateTag(ByVal t As Tag)
        t.Id = Insert(Nothing, "INSERT INTO Tag (Name, BackColor, ForeColor, USN, RemoteGuid, IsDirty) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                      t.Name, PublicFcts.ColorToXAMLString(t.BackColor), PublicFcts.ColorToXAMLString(t.ForeColor), t.USN, t.RemoteGuid, If(t.IsDirty, 1, 0))
        PTagsList.Add(t)
    End Sub

    ''' <summary>
    ''' The entry belongs to its game's PriceHistory list, which the caller keeps. Inside an open
    ''' transaction the command must run in it.
    ''' </summary>
    Friend Sub CreatePriceHistory(ByVal priceHistory As PriceHistory, Optional t As SqliteTransaction = Nothing)
        ' The date is written as "yyyy-MM-dd" only, so any time of day is lost, unlike the game's
        ' dates, which keep hours, minutes and seconds. The price uses en-US culture, as in
        ' CreateGame.
        priceHistory.Id = Insert(t, "INSERT INTO PriceHistory (USN, RemoteGUID, IsDirty, IdGame, DateTime, Price, URL, IdStore) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                 priceHistory.USN, priceHistory.RemoteGuid, If(priceHistory.IsDirty, 1, 0), priceHistory.IdGame, priceHistory.HistoryDate.ToString("yyyy-MM-dd"),
                                 priceHistory.HistoryPrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), priceHistory.URL, priceHistory.IdStore)
    End Sub
#End Region

#Region "Images"
    ''' <summary>A dot of the status colour; NotSet gets the empty icon.</summary>
    Public Function GetGameStatusImage(status As Integer) As Image
        Dim c As Color = GetStatusColor(status)
        ' Color.Empty, which GetStatusColor gives for NotSet and for any unlisted status, selects
        ' the empty icon.
        Return If(c.IsEmpty, My.Resources.empty_16, ColorDot(c))
    End Function

    Public Function GetGameTagImage(t As Tag) As Image
        ' The dot uses the tag's BackColor; ForeColor plays no part.
        Return ColorDot(t.BackColor)
    End Function

    Private Shared Function ColorDot(c As Color) As Image
        ' A new 16 by 16 bitmap on each call, which the caller owns.
        Dim b As New Bitmap(16, 16)
        Using gr As Graphics = Graphics.FromImage(b), br As New SolidBrush(c)
            gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            ' A 12-pixel circle at offset 2 leaves a 2-pixel transparent margin on every side (2 +
            ' 12 + 2 = 16), and anti-aliasing smooths its edge.
            gr.FillEllipse(br, 2, 2, 12, 12)
        End Using
        Return b
    End Function
#End Region

End Class
