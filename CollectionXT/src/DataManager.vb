Imports System.IO
Imports System.Drawing
Imports Microsoft.Data.Sqlite
Imports CollectionXT.Data

Partial Public NotInheritable Class DataManager

#Region "Update"
#Region "Game-dependent objects"
    ''' <summary>
    ''' Update the Game in the datalayer
    ''' </summary>
    ''' <param name="g"></param>
    Public Sub UpdateGame(ByVal g As Game)
        ' The flag is set before the values are gathered, so the row is always written with
        ' IsDirty = 1. The in-memory fields and totals are refreshed before the transaction opens,
        ' so they change even if the database write then throws.
        g.IsDirty = True
        UpdateInMemoryFields(g)
        UpdateTotals(EnumCollectionType.Game)
        ' The game row, its tag links, its price history and its genre links are written in one
        ' transaction. If any step throws, the Using disposes t without Commit and the writes are
        ' rolled back. Pictures are saved only after the commit.
        Using t As SqliteTransaction = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.BeginTransaction()
            Using cmd As New SqliteCommand()
                ' Microsoft.Data.Sqlite will not run a command on a connection with a pending
                ' transaction unless the command carries that transaction. For that reason, every
                ' command here and each price history helper called below is given t.
                cmd.Transaction = t
                cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
                ' Values bind by position to @p0…@p38, so a new column needs its value at the
                ' matching index. The id is last and feeds the WHERE. Dates use a fixed
                ' "yyyy-MM-dd HH:mm:ss" text. Prices use en-US, so 12.5 is stored as "12.5" on a
                ' machine whose culture writes "12,5". TimePlayed is stored as ticks: 1 hour is
                ' 36,000,000,000. Booleans become 1 or 0.
                SetParameterizedCommandText(cmd, "UPDATE Game SET Name = @p0, IsDirty = @p1,IdPlatform = @p2, IdDeveloper = @p3, IdPublisher = @p4, IdStore = @p5, Description = @p6, ReleaseDate = @p7, PurchaseDate = @p8, IdCoverPicture = @p9,  InitialPrice = @p10, LowestPrice = @p11, PurchasePrice = @p12, TimePlayed = @p13, Rating = @p14, IdDLC = @p15, WishlistPriority = @p16,  Comments = @p17, CDKey = @p18, Status = @p19, ESD = @p20, IdTheGamesDB = @p21, IdGiantBomb = @p22, IdAmazon = @p23, IdSteam = @p24, ExecutablePath = @p25, ExecutableParameters = @p26, IdFormat = @p27, IsPurchased = @p28, IdXbox = @p29 , IdIGDB = @p30, UrlGiantBomb = @p31, UrlIGDB = @p32, IdCoverPicturePfDependent = @p33, IdBackDropPicture = @p34, StartDate = @p35, EndDate = @p36, Hidden = @p37 WHERE IdGame = @p38",
                            g.Name, If(g.IsDirty, 1, 0), g.IdPlatform, g.IdDeveloper, g.IdPublisher, g.IdStore, g.Description, g.ReleaseDate.ToString("yyyy-MM-dd HH:mm:ss"), g.PurchaseDate.ToString("yyyy-MM-dd HH:mm:ss"),
                            g.IdCoverPicture, g.InitialPrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), g.LowestPrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), g.PurchasePrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), g.TimePlayed.Ticks, g.Rating, g.IdDLC.ToString(), CInt(g.WishlistPriority).ToString(), g.Comments,
                            g.CDKey, g.Status.ToString(), CInt(g.ESD).ToString(), g.IdTheGamesDB, g.IdGiantBomb, g.IdAmazon, g.IdSteam, g.ExecutablePath, g.ExecutableParameters, g.IdFormat.ToString(), If(g.IsPurchased, 1, 0), g.IdXbox, g.IdIGDB, g.UrlGiantBomb, g.UrlIGDB, g.IdCoverPicturePfDependent, g.IdBackDropPicture, g.StartDate.ToString("yyyy-MM-dd HH:mm:ss"), g.EndDate.ToString("yyyy-MM-dd HH:mm:ss"), If(g.Hidden, 1, 0), g.Id.ToString())
                cmd.ExecuteNonQuery()
                ' cmd is reused below for plain-text queries that bind nothing, so the 39 bound
                ' values are dropped first.
                cmd.Parameters.Clear()

                'Check for Tags modifications
                cmd.CommandText = "SELECT IdTag FROM Games_Tags WHERE IdGame = '" & g.Id.ToString() & "';"
                ' The tag links stored for this game are read and turned into Tag objects through
                ' GetTag. This gives a list to compare against g.Tags.
                Dim l_tags As New List(Of Tag)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        l_tags.Add(GetTag(SQLiteHelper.GetSQLiteInt32(r, "IdTag")))
                    End While
                End Using

                ' The diff is by tag id. Stored {1,2} against current {2,3} deletes link 1 and
                ' inserts link 3, and leaves 2 untouched. Except also yields distinct items, so a
                ' tag listed twice in g.Tags is inserted once.
                Dim lToDelete = l_tags.Except(g.Tags, New TagIdComparer())
                Dim lToAdd = g.Tags.Except(l_tags, New TagIdComparer())
                ' Both Except results are lazy and are evaluated here, after the reader has
                ' closed. Deletes run before inserts.
                For Each tTag In lToDelete
                    cmd.CommandText = String.Format("DELETE FROM Games_Tags WHERE IdGame='{0}' AND IdTag='{1}';", g.Id.ToString(), tTag.Id.ToString())
                    cmd.ExecuteNonQuery()
                Next
                For Each tTag In lToAdd
                    cmd.CommandText = String.Format("INSERT INTO Games_Tags (IdGame, IdTag) VALUES('{0}', '{1}');", g.Id.ToString(), tTag.Id.ToString())
                    cmd.ExecuteNonQuery()
                Next


                'Check for Price changes
                Dim lPriceHistorys As New List(Of PriceHistory)
                ' The stored price history rows are loaded into full PriceHistory objects so they
                ' can be compared with g.PriceHistory through PriceHistoryComparer.
                Using cmd_local_ph As New SqliteCommand()
                    cmd_local_ph.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
                    cmd_local_ph.Transaction = t
                    cmd_local_ph.CommandText = "SELECT * FROM PriceHistory WHERE IdGame = '" & g.Id.ToString() & "';"
                    Using reader As SqliteDataReader = cmd_local_ph.ExecuteReader()
                        Dim ph As PriceHistory = Nothing
                        While reader.Read()
                            ph = New PriceHistory()
                            ph.Id = SQLiteHelper.GetSQLiteInt32(reader, "IdPriceHistory")
                            ph.HistoryDate = SQLiteHelper.GetSQLiteDateTime(reader, "DateTime")
                            ph.HistoryPrice = SQLiteHelper.GetSQLiteDecimal(reader, "Price")
                            ph.IdGame = SQLiteHelper.GetSQLiteInt32(reader, "IdGame")
                            ph.URL = SQLiteHelper.GetSQLiteString(reader, "URL")
                            ph.IdStore = SQLiteHelper.GetSQLiteInt32(reader, "IdStore")
                            ph.RemoteGuid = SQLiteHelper.GetSQLiteGUID(reader, "RemoteGUID")
                            ph.IsDirty = SQLiteHelper.GetSQLiteBoolean(reader, "IsDirty")
                            lPriceHistorys.Add(ph)
                        End While
                    End Using
                End Using
                ' Intersect yields items from its first sequence, so lToUpdate holds the in-memory
                ' entries from g.PriceHistory with their isChanged flags, not the rows just read.
                ' The Select returns each item unchanged.
                Dim lToUpdate As IEnumerable(Of PriceHistory) = g.PriceHistory.Intersect(lPriceHistorys, New PriceHistoryComparer()).Select(Function(x As PriceHistory) x)
                Dim lToDeletePh As IEnumerable(Of PriceHistory) = lPriceHistorys.Except(g.PriceHistory, New PriceHistoryComparer())
                Dim lToAddPh As IEnumerable(Of PriceHistory) = g.PriceHistory.Except(lPriceHistorys, New PriceHistoryComparer())
                ' Stored entries missing from the game are deleted, new ones are created, and then
                ' only matching entries flagged isChanged are rewritten. The transaction is passed
                ' to each helper so all of them join it.
                For Each tPriceHistory In lToDeletePh
                    DeletePriceHistory(tPriceHistory, t)
                Next
                For Each tPriceHistory In lToAddPh
                    CreatePriceHistory(tPriceHistory, t)
                Next
                For Each tPriceHistory In lToUpdate
                    If tPriceHistory.isChanged Then
                        UpdatePriceHistory(tPriceHistory, t)
                        ' The flag is cleared only after the row is written, so a later UpdateGame
                        ' does not write the same entry again.
                        tPriceHistory.isChanged = False
                    End If
                Next

                'Check for Genre modifications
                cmd.CommandText = "SELECT IdGenre FROM Games_Genres WHERE IdGame = '" & g.Id.ToString() & "';"
                ' Genre links are reconciled the same way as tags: stored ids are loaded through
                ' GetGenre and then diffed by genre id.
                Dim l_genres As New List(Of Genre)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        l_genres.Add(GetGenre(SQLiteHelper.GetSQLiteInt32(r, "IdGenre")))
                    End While
                End Using

                ' Stored {4,7} against current {7,9} deletes link 4 and inserts link 9.
                Dim lGenreToDelete = l_genres.Except(g.Genres, New GenreIdComparer())
                Dim lGenreToAdd = g.Genres.Except(l_genres, New GenreIdComparer())
                For Each tGenre In lGenreToDelete
                    cmd.CommandText = String.Format("DELETE FROM Games_Genres WHERE IdGame='{0}' AND IdGenre='{1}';", g.Id.ToString(), tGenre.Id.ToString())
                    cmd.ExecuteNonQuery()
                Next
                For Each tGenre In lGenreToAdd
                    cmd.CommandText = String.Format("INSERT INTO Games_Genres (IdGame, IdGenre) VALUES('{0}', '{1}');", g.Id.ToString(), tGenre.Id.ToString())
                    cmd.ExecuteNonQuery()
                Next
            End Using
            ' Nothing reaches the database file until this point. Any exception above skips it.
            t.Commit()
        End Using

        ' Runs after the commit, so a failure while writing a picture file leaves the database
        ' changes in place.
        SaveGamePictures(g)
    End Sub

    ''' <summary>The game's pictures that are set are written to their folders.</summary>
    Private Sub SaveGamePictures(g As Game)
        ' A picture is written only when it has bytes and an id other than the placeholder. Both
        ' covers go to the covers folder with a thumbnail. The backdrop goes to its own folder
        ' without one. Each call deletes any older file first.
        If g.IdCoverPicture <> New Guid(StaticInfos.NOPICTUREGUID) AndAlso g.CoverPicture IsNot Nothing Then
            SaveImageToDisk(g.CoverPicture, g.IdCoverPicture, PublicFcts.GetCoversFolder(), True, True)
        End If

        If g.IdCoverPicturePfDependent <> New Guid(StaticInfos.NOPICTUREGUID) AndAlso g.CoverPicturePfDependent IsNot Nothing Then
            SaveImageToDisk(g.CoverPicturePfDependent, g.IdCoverPicturePfDependent, PublicFcts.GetCoversFolder(), True, True)
        End If

        If g.IdBackDropPicture <> New Guid(StaticInfos.NOPICTUREGUID) AndAlso g.BackDropPicture IsNot Nothing Then
            SaveImageToDisk(g.BackDropPicture, g.IdBackDropPicture, PublicFcts.GetBackDropsFolder(), False, True)
        End If
    End Sub

    ''' <summary>
    ''' Save an Image to disk in the <paramref name="folder">
    ''' </summary>
    ''' <param name="imgArray">Byte[] contening imag</param>
    ''' <param name="id">Id of the picture</param>
    ''' <param name="folder">Folder where to save image</param>
    ''' <param name="needThumb">Need to create a thumb (for covers)</param>
    Private Sub SaveImageToDisk(ByVal imgArray As Byte(), ByVal id As Guid, ByVal folder As String, ByVal needThumb As Boolean, ByVal needDeleteBefore As Boolean)
        Dim pictureFolder As String = folder

        ' The path is plain concatenation, so folder must already end with a directory separator.
        ' A folder "C:\Covers\" and id G give "C:\Covers\G.png" and "C:\Covers\G.thumb".
        Dim file_save As String = pictureFolder & id.ToString() & ".png"
        Dim thumb_file_save As String = pictureFolder & id.ToString() & ".thumb"

        ' An edited game keeps its picture id, so the old file with that name is removed before
        ' the new one is written.
        If needDeleteBefore Then
            If File.Exists(file_save) Then File.Delete(file_save)
        End If

        If needThumb Then
            ' The thumbnail is deleted only when one will be rewritten.
            If needDeleteBefore Then
                If File.Exists(thumb_file_save) Then File.Delete(thumb_file_save)
            End If
        End If

        ' The stream stays open until img is disposed, because an image made by Image.FromStream
        ' still reads from its stream. The input is always saved as PNG, whatever format the bytes
        ' were.
        Using MS As New MemoryStream(imgArray)
            Dim img As Image = Image.FromStream(MS)
            img.Save(file_save, System.Drawing.Imaging.ImageFormat.Png)
            If needThumb Then
                Dim tmp_img As Bitmap = CType(img, Bitmap)
                ' The thumbnail is a separate bitmap from GetResizedImage with 500 by 500 as the
                ' bounds. It is saved with PNG encoding under the .thumb name and then disposed.
                Dim b As Bitmap = PublicFcts.GetResizedImage(tmp_img, 500, 500)
                img = tmp_img
                b.Save(thumb_file_save, System.Drawing.Imaging.ImageFormat.Png)
                b.Dispose()
            End If
            img.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Set the command text and bind each value, as text, to the parameters @p0, @p1, ...
    ''' </summary>
    Private Shared Sub SetParameterizedCommandText(ByVal cmd As SqliteCommand, ByVal sql As String, ByVal ParamArray values As Object())
        ' Clearing first lets a command be reused without stacking bindings. Each value is bound
        ' as text through String.Format, so Nothing becomes an empty string and the integer 5
        ' becomes "5". The third value binds to @p2.
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i.ToString(), String.Format("{0}", values(i)))
        Next
    End Sub
#End Region

#Region "Platform-dependent objects"
    Public Sub UpdatePlatform(ByVal p As Platform)
        ' Set before binding, so IsDirty is always written as 1. Keywords and Color are turned
        ' into strings by the PublicFcts helpers before binding.
        p.IsDirty = True
        Using cmd As New SqliteCommand()
            SetParameterizedCommandText(cmd, "UPDATE Platform SET Name = @p0, Url = @p1, Keywords = @p2, Color = @p3, IsDirty = @p4 WHERE IdPlatform = @p5", p.Name, p.URL, PublicFcts.convertArrayToString(p.Keywords), PublicFcts.ColorToXAMLString(p.Color), If(p.IsDirty, 1, 0), p.Id.ToString())
            ' No transaction is attached. This call, like the other single-row updates below, can
            ' only run while no transaction is open on this shared connection.
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same pattern as UpdatePlatform. Website is written to the Url column.
    ''' </summary>
    Public Sub UpdateDeveloper(ByVal d As Developer)
        d.IsDirty = True
        Using cmd As New SqliteCommand()
            SetParameterizedCommandText(cmd, "UPDATE Developer SET Name = @p0, Url = @p1, IsDirty = @p2 WHERE IdDeveloper = @p3", d.Name, d.Website, If(d.IsDirty, 1, 0), d.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same pattern as UpdateDeveloper, on the Publisher table.
    ''' </summary>
    Public Sub UpdatePublisher(ByVal p As Publisher)
        p.IsDirty = True
        Using cmd As New SqliteCommand()
            SetParameterizedCommandText(cmd, "UPDATE Publisher SET Name = @p0, Url = @p1, IsDirty = @p2 WHERE IdPublisher = @p3", p.Name, p.Website, If(p.IsDirty, 1, 0), p.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same pattern as UpdateDeveloper, on the Store table.
    ''' </summary>
    Public Sub UpdateStore(ByVal s As Store)
        s.IsDirty = True
        Using cmd As New SqliteCommand()
            SetParameterizedCommandText(cmd, "UPDATE Store SET Name = @p0, Url = @p1, IsDirty = @p2 WHERE IdStore = @p3", s.Name, s.Website, If(s.IsDirty, 1, 0), s.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' t defaults to Nothing for standalone calls. A caller that has a transaction open on this
    ''' connection must pass it, as UpdateGame does.
    ''' </summary>
    Friend Sub UpdatePriceHistory(ByVal priceHistory As PriceHistory, Optional t As SqliteTransaction = Nothing)
        priceHistory.IsDirty = True
        Using cmd As New SqliteCommand()
            ' Unlike the game dates, only the day is stored here ("yyyy-MM-dd"), so the time of
            ' HistoryDate is lost. The price uses en-US text, for example "19.99".
            SetParameterizedCommandText(cmd, "UPDATE PriceHistory SET IdGame = @p0, IsDirty = @p1, DateTime = @p2, Price = @p3, URL = @p4, IdStore = @p5 WHERE IdPriceHistory = @p6", priceHistory.IdGame.ToString(), If(priceHistory.IsDirty, 1, 0), priceHistory.HistoryDate.ToString("yyyy-MM-dd"), priceHistory.HistoryPrice.ToString(Globalization.CultureInfo.CreateSpecificCulture("en-US")), priceHistory.URL, priceHistory.IdStore.ToString(), priceHistory.Id.ToString())
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.Transaction = t
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateFormat(ByVal gf As Format)
        gf.IsDirty = True
        Using cmd As New SqliteCommand()
            ' Type is stored as its integer value in text form, for example "2".
            SetParameterizedCommandText(cmd, "UPDATE Format SET Name = @p0, Type = @p1, IsDirty = @p2 WHERE IdFormat = @p3", gf.Name, CInt(gf.Type).ToString(), If(gf.IsDirty, 1, 0), gf.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateGenre(ByVal g As Genre)
        g.IsDirty = True
        Using cmd As New SqliteCommand()
            ' Keywords are flattened into one string by convertArrayToString before binding.
            SetParameterizedCommandText(cmd, "UPDATE Genre SET Title = @p0, Keywords = @p1, IsDirty = @p2 WHERE IdGenre = @p3", g.Title, PublicFcts.convertArrayToString(g.Keywords), If(g.IsDirty, 1, 0), g.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateTag(ByVal t As Tag)
        t.IsDirty = True
        Using cmd As New SqliteCommand()
            ' Both colours are stored as text produced by ColorToXAMLString.
            SetParameterizedCommandText(cmd, "UPDATE Tag SET Name = @p0, BackColor = @p1, ForeColor = @p2, IsDirty = @p3 WHERE IdTag = @p4", t.Name, PublicFcts.ColorToXAMLString(t.BackColor), PublicFcts.ColorToXAMLString(t.ForeColor), If(t.IsDirty, 1, 0), t.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateGamesPlatform(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' The in-memory games are updated first, and then one UPDATE covers every affected row.
        ' The database rows get IsDirty = '1', but the IsDirty of the in-memory games is not
        ' touched here.
        For index As Integer = 0 To PGameList.Count - 1
            If oldIds.Contains(PGameList(index).IdPlatform) Then
                PGameList(index).IdPlatform = newId
            End If
        Next
        Using cmd As New SqliteCommand()
            ' With oldIds {3,7} and newId 9, the text is "UPDATE Game SET IdPlatform = 9, IsDirty
            ' = '1' WHERE IdPlatform IN (3,7)", given that ConcatList joins with ','.
            cmd.CommandText = String.Format("UPDATE Game SET IdPlatform = {0}, IsDirty = '{1}' WHERE IdPlatform IN ({2})", newId, 1, PublicFcts.ConcatList(Of Integer)(oldIds, ","c))
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateGamesDeveloper(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' Same as UpdateGamesPlatform, on IdDeveloper.
        For index As Integer = 0 To PGameList.Count - 1
            If oldIds.Contains(PGameList(index).IdDeveloper) Then
                PGameList(index).IdDeveloper = newId
            End If
        Next
        Using cmd As New SqliteCommand()
            cmd.CommandText = String.Format("UPDATE Game SET IdDeveloper = {0}, IsDirty = '{1}' WHERE IdDeveloper IN ({2})", newId, 1, PublicFcts.ConcatList(Of Integer)(oldIds, ","c))
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateGamesPublisher(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' Same as UpdateGamesPlatform, on IdPublisher.
        For index As Integer = 0 To PGameList.Count - 1
            If oldIds.Contains(PGameList(index).IdPublisher) Then
                PGameList(index).IdPublisher = newId
            End If
        Next
        Using cmd As New SqliteCommand()
            cmd.CommandText = String.Format("UPDATE Game SET IdPublisher = {0}, IsDirty = '{1}' WHERE IdPublisher IN ({2})", newId, 1, PublicFcts.ConcatList(Of Integer)(oldIds, ","c))
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateGamesStore(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' Same as UpdateGamesPlatform, on IdStore.
        For index As Integer = 0 To PGameList.Count - 1
            If oldIds.Contains(PGameList(index).IdStore) Then
                PGameList(index).IdStore = newId
            End If
        Next
        Using cmd As New SqliteCommand()
            cmd.CommandText = String.Format("UPDATE Game SET IdStore = {0}, IsDirty = '{1}' WHERE IdStore IN ({2})", newId, 1, PublicFcts.ConcatList(Of Integer)(oldIds, ","c))
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub UpdateGamesFormat(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' Same as UpdateGamesPlatform, on IdFormat.
        For index As Integer = 0 To PGameList.Count - 1
            If oldIds.Contains(PGameList(index).IdFormat) Then
                PGameList(index).IdFormat = newId
            End If
        Next
        Using cmd As New SqliteCommand()
            cmd.CommandText = String.Format("UPDATE Game SET IdFormat = {0}, IsDirty = '{1}' WHERE IdFormat IN ({2})", newId, 1, PublicFcts.ConcatList(Of Integer)(oldIds, ","c))
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub MergeGamesGenre(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' The target genre is fetched once and shared by every game it is added to.
        Dim g As Genre = GetGenre(newId)

        ' All link deletes and inserts for every game are in one transaction committed at the end.
        ' The in-memory Genres lists are changed as the loop goes, so they are already modified if
        ' a command throws.
        Using t As SqliteTransaction = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.BeginTransaction()
            For index As Integer = 0 To PGameList.Count - 1
                'Use tmp list to be able to delete from main genre list
                Dim tmpList As New List(Of Genre)
                ' Matches are collected first because removing from Genres while enumerating it
                ' with For Each would throw. Nothing entries are skipped.
                For Each oG As Genre In PGameList(index).Genres
                    If Not oG Is Nothing Then
                        If oldIds.Contains(oG.Id) Then
                            tmpList.Add(oG)
                        End If
                    End If
                Next
                ' Only games that had at least one old genre get the target. Genres {2,4} with
                ' oldIds {2,3} and newId 6 end up as {4,6}: link 2 is deleted and link 6 is
                ' inserted.
                If tmpList.Count > 0 Then
                    For Each oGenres As Genre In tmpList
                        PGameList(index).Genres.Remove(oGenres)
                        Using cmd As New SqliteCommand()
                            cmd.Transaction = t
                            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
                            cmd.CommandText = String.Format("DELETE FROM Games_Genres WHERE IdGame='{0}' AND IdGenre='{1}';", PGameList(index).Id.ToString(), oGenres.Id.ToString())
                            cmd.ExecuteNonQuery()
                        End Using
                    Next

                    ' The target is inserted only when Contains does not find it, so a game
                    ' already holding it gets no second link.
                    If Not PGameList(index).Genres.Contains(g) Then
                        PGameList(index).Genres.Add(g)
                        Using cmd As New SqliteCommand()
                            cmd.Transaction = t
                            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
                            cmd.CommandText = String.Format("INSERT INTO Games_Genres (IdGame, IdGenre) VALUES('{0}', '{1}');", PGameList(index).Id.ToString(), g.Id.ToString())
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                End If
                tmpList = Nothing
            Next
            t.Commit()
        End Using
    End Sub

    Public Sub MergeGamesTag(ByVal oldIds As List(Of Integer), ByVal newId As Integer)
        ' The tag merge mirrors MergeGamesGenre: old tags are removed from each game and from
        ' Games_Tags, and the target tag is linked once.
        Dim t As Tag = GetTag(newId)

        ' One transaction covers every game. In-memory Tags lists change before the commit.
        Using trans As SqliteTransaction = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.BeginTransaction()
            For index As Integer = 0 To PGameList.Count - 1
                'Use tmp list to be able to delete from main tag list
                Dim tmpList As New List(Of Tag)
                ' Matches are copied to tmpList so that Tags can be changed after its enumeration
                ' ends.
                For Each oT As Tag In PGameList(index).Tags
                    If Not oT Is Nothing Then
                        If oldIds.Contains(oT.Id) Then
                            tmpList.Add(oT)
                        End If
                    End If
                Next
                ' A game with none of the old tags is left unchanged and does not gain the target
                ' tag.
                If tmpList.Count > 0 Then
                    For Each oTag As Tag In tmpList
                        PGameList(index).Tags.Remove(oTag)
                        Using cmd As New SqliteCommand()
                            cmd.Transaction = trans
                            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
                            cmd.CommandText = String.Format("DELETE FROM Games_Tags WHERE IdGame='{0}' AND IdTag='{1}';", PGameList(index).Id.ToString(), oTag.Id.ToString())
                            cmd.ExecuteNonQuery()
                        End Using
                    Next

                    ' A game whose Tags already contains t keeps it without a new link row.
                    If Not PGameList(index).Tags.Contains(t) Then
                        PGameList(index).Tags.Add(t)
                        Using cmd As New SqliteCommand()
                            cmd.Transaction = trans
                            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
                            cmd.CommandText = String.Format("INSERT INTO Games_Tags (IdGame, IdTag) VALUES('{0}', '{1}');", PGameList(index).Id.ToString(), t.Id.ToString())
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                End If
                tmpList = Nothing
            Next
            ' The link changes for every game become visible together here.
            trans.Commit()
        End Using
    End Sub
#End Region

#End Region
End Class
