' Handles deleting, cloud-field updates and lookups for the game collection, working against the
' game SQLite connection and the in-memory lists such as PGameList and PPlatformList. A game
' delete removes its row and tag and genre link rows in one transaction, then deletes its picture
' and HTML files, takes it out of PGameList and refreshes the DLC aggregates and totals. Every
' other delete first counts the games in PGameList that still use the item and throws
' StillUsedGamesException with that count instead of deleting. The Exists functions return the Id
' of the first list item whose CompareTo gives 0, or -1. The Get functions return the first
' in-memory match or Nothing, and the name helpers turn a missing item into "".
Imports CollectionXT.Data
Imports Microsoft.Data.Sqlite

Partial Public NotInheritable Class DataManager

#Region "Publics - Deletes"

    Public Sub DeleteGame(g As Game)

        ' The game row and its link rows are deleted inside one transaction on the game
        ' connection. If any command throws before the commit, disposing the uncommitted
        ' transaction rolls all of them back.
        Using t = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection.BeginTransaction
            Using cmd As New SqliteCommand
                cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

                cmd.CommandText = "Delete FROM Game WHERE IdGame=(@idGame)"
                ' Ids are bound as their string form, here and in most commands below.
                cmd.Parameters.AddWithValue("@idGame", g.Id.ToString)
                ' Microsoft.Data.Sqlite refuses to run a command on a connection with a pending
                ' transaction unless the command is enlisted in it. The same command is reused
                ' below, so it stays enlisted for every link delete.
                cmd.Transaction = t
                cmd.ExecuteNonQuery()

                'Delete tag links
                For Each gameTag As Tag In g.Tags
                    ' The command is reused, so its parameters must be cleared first; otherwise
                    ' @idGame would be added a second time.
                    cmd.Parameters.Clear()
                    ' Only the links for tags currently held in g.Tags are targeted, with one
                    ' DELETE per tag.
                    cmd.CommandText = "DELETE FROM Games_Tags WHERE IdGame=@idGame AND IdTag=@idTag;"
                    cmd.Parameters.AddWithValue("@idGame", g.Id.ToString)
                    cmd.Parameters.AddWithValue("@idTag", gameTag.Id.ToString)
                    cmd.ExecuteNonQuery()
                Next

                'Delete genre links
                For Each gameGenre As Genre In g.Genres
                    ' Null entries in g.Genres are skipped, so they are never dereferenced for an
                    ' Id.
                    If gameGenre Is Nothing Then Continue For
                    cmd.Parameters.Clear()
                    cmd.CommandText = "DELETE FROM Games_Genres WHERE IdGame=@idGame AND IdGenre=@idGenre;"
                    cmd.Parameters.AddWithValue("@idGame", g.Id.ToString)
                    cmd.Parameters.AddWithValue("@idGenre", gameGenre.Id.ToString)
                    cmd.ExecuteNonQuery()
                Next
            End Using
            ' The file cleanup below runs only after this commit succeeds. A database failure
            ' propagates out of the method and leaves the pictures, the HTML page and the
            ' in-memory list untouched.
            t.Commit()
        End Using
        'delete images on disk
        If g.IdCoverPicture <> New Guid(StaticInfos.NOPICTUREGUID) Then
            ' Each file is checked for existence before it is deleted. Errors are logged rather
            ' than rethrown, so a locked file does not stop the rest of the cleanup. File names
            ' are the picture Guid plus an extension, appended directly to the folder string.
            Try
                If IO.File.Exists($"{PublicFcts.GetCoversFolder}{g.IdCoverPicture.ToString}.png") Then IO.File.Delete($"{PublicFcts.GetCoversFolder}{g.IdCoverPicture.ToString}.png")
                If IO.File.Exists($"{PublicFcts.GetCoversFolder}{g.IdCoverPicture.ToString}.thumb") Then IO.File.Delete($"{PublicFcts.GetCoversFolder}{g.IdCoverPicture.ToString}.thumb")
            Catch ex As Exception
                Logging.Instance.Log($"Error on deleting Cover Picture for game {g.Name}", log4net.Core.Level.Error, ex)
            End Try
        End If
        ' The platform-dependent cover lives in the same covers folder and also has a .png and a
        ' .thumb file.
        If g.IdCoverPicturePfDependent <> New Guid(StaticInfos.NOPICTUREGUID) Then
            Try
                If IO.File.Exists($"{PublicFcts.GetCoversFolder}{g.IdCoverPicturePfDependent.ToString}.png") Then IO.File.Delete($"{PublicFcts.GetCoversFolder}{g.IdCoverPicturePfDependent.ToString}.png")
                If IO.File.Exists($"{PublicFcts.GetCoversFolder}{g.IdCoverPicturePfDependent.ToString}.thumb") Then IO.File.Delete($"{PublicFcts.GetCoversFolder}{g.IdCoverPicturePfDependent.ToString}.thumb")
            Catch ex As Exception
                Logging.Instance.Log($"Error on deleting Cover Picture Pf Dependent for game {g.Name}", log4net.Core.Level.Error, ex)
            End Try
        End If
        ' Backdrops have only a .png file, and it sits in the backdrops folder.
        If g.IdBackDropPicture <> New Guid(StaticInfos.NOPICTUREGUID) Then
            Try
                If IO.File.Exists($"{PublicFcts.GetBackDropsFolder}{g.IdBackDropPicture.ToString}.png") Then IO.File.Delete($"{PublicFcts.GetBackDropsFolder}{g.IdBackDropPicture.ToString}.png")
            Catch ex As Exception
                Logging.Instance.Log($"Error on deleting Backdrop picture for game {g.Name}", log4net.Core.Level.Error, ex)
            End Try
        End If

        'delete game's html file
        If IO.File.Exists($"{PublicFcts.GetHTMLFolder(EnumCollectionType.Game)}{g.Id.ToString}.html") Then
            ' The page is named after the game's integer Id, not a picture Guid. Its existence
            ' check sits outside the Try, so only the delete itself is guarded.
            Try
                IO.File.Delete($"{PublicFcts.GetHTMLFolder(EnumCollectionType.Game)}{g.Id.ToString}.html")
            Catch ex As Exception
                Logging.Instance.Log($"Error on deleting HTML file for game {g.Name}", log4net.Core.Level.Error, ex)
            End Try
        End If

        ' The null-conditional operator skips the removal when no game list is loaded.
        PGameList?.Remove(g)
        ' Run once g is out of PGameList, so that its base game and the totals no longer count it.
        UpdateInMemoryFields(g)
        ' Totals are refreshed last, after the list and the parent figures reflect the removal.
        UpdateTotals(EnumCollectionType.Game)
    End Sub

    Sub DeletePlatform(p As Platform)
        ' A platform still used by any game is not deleted. For example, three games on p give
        ' StillUsedGamesException(3), and neither the database nor PPlatformList changes.
        Dim l = From c In Instance.PGameList Where c.Platform = p
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        ' A single statement with no transaction. The platform is removed from PPlatformList only
        ' after ExecuteNonQuery returns without throwing. Unlike the other deletes, the id is
        ' bound as its own value rather than its string form.
        Using cmd As New SqliteCommand
            cmd.CommandText = "Delete FROM Platform WHERE IdPlatform=@id"
            cmd.Parameters.AddWithValue("@id", p.Id)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
            PPlatformList?.Remove(p)
        End Using

    End Sub

    Sub DeleteDeveloper(d As Developer)
        ' Same guard as for platforms: any game whose Developer matches blocks the delete and
        ' reports the count.
        Dim l = From c In Instance.PGameList Where c.Developer = d
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        Using cmd As New SqliteCommand
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.CommandText = "Delete FROM Developer WHERE IdDeveloper=(@id)"
            cmd.Parameters.AddWithValue("@id", d.Id.ToString)
            cmd.ExecuteNonQuery()
            PDevelopersList?.Remove(d)
        End Using
    End Sub

    Sub DeletePublisher(p As Publisher)
        ' Any game still pointing at this publisher blocks the delete.
        Dim l = From c In Instance.PGameList Where c.Publisher = p
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        Using cmd As New SqliteCommand
            cmd.CommandText = "Delete FROM Publisher WHERE IdPublisher=(@id)"
            cmd.Parameters.AddWithValue("@id", p.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
            PPublisherList?.Remove(p)
        End Using
    End Sub

    Sub DeleteStore(s As Store)
        ' Any game still pointing at this store blocks the delete.
        Dim l = From c In Instance.PGameList Where c.Store = s
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        Using cmd As New SqliteCommand
            cmd.CommandText = "Delete FROM Store WHERE IdStore=(@id)"
            cmd.Parameters.AddWithValue("@id", s.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
            PStoreList?.Remove(s)
        End Using
    End Sub

    ''' <summary>
    ''' The optional transaction lets a caller group this delete with its own commands; when it is
    ''' Nothing, the command runs on its own. No in-memory list is changed here.
    ''' </summary>
    Friend Sub DeletePriceHistory(priceHistory As PriceHistory, Optional t As SqliteTransaction = Nothing)
        Using cmd As New SqliteCommand
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.Transaction = t
            cmd.CommandText = "Delete FROM PriceHistory WHERE IdPriceHistory=(@id)"
            cmd.Parameters.AddWithValue("@id", priceHistory.Id.ToString)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Sub DeleteFormat(gf As Format)
        ' Games are matched by Format.Id rather than by reference, so a different Format instance
        ' with the same Id still counts as in use.
        Dim l = From c In Instance.PGameList Where gf IsNot Nothing AndAlso c.Format.Id = gf.Id
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        Using cmd = New SqliteCommand()
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.CommandText = "Delete FROM Format WHERE IdFormat=(@id)"
            cmd.Parameters.AddWithValue("@id", gf.Id.ToString)
            cmd.ExecuteNonQuery()
            PFormatList?.Remove(gf)
        End Using
    End Sub

    Sub DeleteGenre(x As Genre)
        ' Contains relies on Genre equality within each game's Genres collection; a game holding
        ' this genre blocks the delete.
        Dim l = From c In Instance.PGameList Where c.Genres.Contains(x)
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        Using cmd As New SqliteCommand
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.CommandText = "Delete FROM Genre WHERE IdGenre=(@id)"
            cmd.Parameters.AddWithValue("@id", x.Id.ToString)
            cmd.ExecuteNonQuery()
            PGenreList?.Remove(x)
        End Using
    End Sub

    Sub DeleteTag(x As Tag)
        ' Tags follow the same rule: a tag still attached to any game cannot be deleted.
        Dim l = From c In Instance.PGameList Where c.Tags.Contains(x)
        Dim count As Integer = l.Count
        If count > 0 Then Throw New StillUsedGamesException(count)

        Using cmd As New SqliteCommand
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.CommandText = "Delete FROM Tag WHERE IdTag=(@id)"
            cmd.Parameters.AddWithValue("@id", x.Id.ToString)
            cmd.ExecuteNonQuery()
            PTagsList?.Remove(x)
        End Using
    End Sub


#End Region

#Region "Publics - Updates"
    ''' <summary>
    ''' Recomputes the parent price and time figures of g's base game. Each figure is reset to the
    ''' game's own value, then, when the DLC aggregation option is on, every DLC's value is added.
    ''' Example: a base game with price 20 and time 10 and two DLCs with 5/2 and 10/3 ends with
    ''' PurchasePriceParent 35 and TimePlayedParent 15.
    ''' </summary>
    Private Sub UpdateInMemoryFields(g As Game)
        ' g's own parent fields are reset whether it is a base game or a DLC.
        g.PurchasePriceParent = g.PurchasePrice
        g.TimePlayedParent = g.TimePlayed

        Dim baseGame As Game
        If Not g.IsDlc Then
            'This is a base game : update memory
            baseGame = g
        Else
            'This is a DLC
            baseGame = GetGame(g.IdDLC)
            'update in-memory data of the base game
            baseGame.PurchasePriceParent = baseGame.PurchasePrice
            baseGame.TimePlayedParent = baseGame.TimePlayed
            ' Its own figures first, which stand when it has no DLC left (its last one deleted).
            UpdatePricePerHour(baseGame)
            UpdateProfitability(baseGame)
        End If

        'Update parent including time and price
        If Options.Instance.DLCAggregateData Then
            ' Only games still in PGameList are summed, so a DLC just removed by DeleteGame no
            ' longer adds to its base game.
            For Each dlc In PGameList.Where(Function(f) f.IdDLC = baseGame.Id)
                baseGame.PurchasePriceParent += dlc.PurchasePrice
                baseGame.TimePlayedParent += dlc.TimePlayed
                ' These run once per DLC, so the last pass uses the full totals. When the base
                ' game has no DLC they are not called in this loop.
                UpdatePricePerHour(baseGame)
                UpdateProfitability(baseGame)
                ' A DLC's own profitability and price per hour are zeroed, so these figures appear
                ' only on the base game while aggregation is on.
                dlc.Profitability = 0
                dlc.PricePerHour = 0
            Next
        End If

    End Sub

    ''' <summary>
    ''' Writes only the sync columns (USN, RemoteGuid, IsDirty) and leaves every other column of the
    ''' game row as it is. IsDirty is stored as the text "1" or "0".
    ''' </summary>
    Sub UpdateGameCloudFields(g As Game)
        Using cmd As New SqliteCommand

            cmd.CommandText = "UPDATE Game SET USN = @usn, RemoteGuid = @remoteGuid, IsDirty = @isDirty WHERE IdGame = @id"
            cmd.Parameters.AddWithValue("@usn", g.USN.ToString)
            cmd.Parameters.AddWithValue("@remoteGuid", g.RemoteGuid.ToString)
            cmd.Parameters.AddWithValue("@isDirty", If(g.IsDirty, 1, 0).ToString)
            cmd.Parameters.AddWithValue("@id", g.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same sync-column update as for games, applied to the Platform table.
    ''' </summary>
    Sub UpdatePlatformCloudFields(p As Platform)
        Using cmd As New SqliteCommand
            cmd.CommandText = "UPDATE Platform SET USN = @usn, RemoteGuid = @remoteGuid, IsDirty = @isDirty WHERE IdPlatform = @id"
            cmd.Parameters.AddWithValue("@usn", p.USN.ToString)
            cmd.Parameters.AddWithValue("@remoteGuid", p.RemoteGuid.ToString)
            cmd.Parameters.AddWithValue("@isDirty", If(p.IsDirty, 1, 0).ToString)
            cmd.Parameters.AddWithValue("@id", p.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same sync-column update, applied to the Developer table.
    ''' </summary>
    Sub UpdateDeveloperCloudFields(d As Developer)
        Using cmd As New SqliteCommand
            cmd.CommandText = "UPDATE Developer SET USN = @usn, RemoteGuid = @remoteGuid, IsDirty = @isDirty WHERE IdDeveloper = @id"
            cmd.Parameters.AddWithValue("@usn", d.USN.ToString)
            cmd.Parameters.AddWithValue("@remoteGuid", d.RemoteGuid.ToString)
            cmd.Parameters.AddWithValue("@isDirty", If(d.IsDirty, 1, 0).ToString)
            cmd.Parameters.AddWithValue("@id", d.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same sync-column update, applied to the Publisher table.
    ''' </summary>
    Sub UpdatePublisherCloudFields(p As Publisher)
        Using cmd As New SqliteCommand
            cmd.CommandText = "UPDATE Publisher SET USN = @usn, RemoteGuid = @remoteGuid, IsDirty = @isDirty WHERE IdPublisher = @id"
            cmd.Parameters.AddWithValue("@usn", p.USN.ToString)
            cmd.Parameters.AddWithValue("@remoteGuid", p.RemoteGuid.ToString)
            cmd.Parameters.AddWithValue("@isDirty", If(p.IsDirty, 1, 0).ToString)
            cmd.Parameters.AddWithValue("@id", p.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same sync-column update, applied to the Store table.
    ''' </summary>
    Sub UpdateStoreCloudFields(s As Store)
        Using cmd As New SqliteCommand
            cmd.CommandText = "UPDATE Store SET USN = @usn, RemoteGuid = @remoteGuid, IsDirty = @isDirty WHERE IdStore = @id"
            cmd.Parameters.AddWithValue("@usn", s.USN.ToString)
            cmd.Parameters.AddWithValue("@remoteGuid", s.RemoteGuid.ToString)
            cmd.Parameters.AddWithValue("@isDirty", If(s.IsDirty, 1, 0).ToString)
            cmd.Parameters.AddWithValue("@id", s.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection

            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Same sync-column update, applied to the Format table.
    ''' </summary>
    Sub UpdateFormatCloudFields(gf As Format)
        Using cmd As New SqliteCommand
            cmd.CommandText = "UPDATE Format SET USN = @usn, RemoteGuid = @remoteGuid, IsDirty = @isDirty WHERE IdFormat = @id"
            cmd.Parameters.AddWithValue("@usn", gf.USN.ToString)
            cmd.Parameters.AddWithValue("@remoteGuid", gf.RemoteGuid.ToString)
            cmd.Parameters.AddWithValue("@isDirty", If(gf.IsDirty, 1, 0).ToString)
            cmd.Parameters.AddWithValue("@id", gf.Id.ToString)
            cmd.Connection = DatabaseWrapper.Instance(EnumCollectionType.Game).Connection
            cmd.ExecuteNonQuery()
        End Using
    End Sub
#End Region

#Region "Exists XXX ?"
    ''' <summary>
    ''' Linear scan in list order. If items at index 0 and 2 both compare equal to game, the Id at
    ''' index 0 is returned. -1 means no match or no list loaded.
    ''' </summary>
    Public Function ExistsGame(game As Game) As Integer
        If PGameList IsNot Nothing Then
            For i As Integer = 0 To PGameList.Count - 1

                If PGameList(i).CompareTo(game) = 0 Then
                    Return PGameList(i).Id
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Same first-match rule, using Platform.CompareTo.
    ''' </summary>
    Public Function ExistsPlatform(platform As Platform) As Integer
        If PPlatformList IsNot Nothing Then
            For i As Integer = 0 To PPlatformList.Count - 1

                If PPlatformList(i).CompareTo(platform) = 0 Then
                    Return PPlatformList(i).Id
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Same first-match rule, using Developer.CompareTo.
    ''' </summary>
    Public Function ExistsDeveloper(developer As Developer) As Integer
        If PDevelopersList IsNot Nothing Then
            For i As Integer = 0 To PDevelopersList.Count - 1

                If PDevelopersList.Item(i).CompareTo(developer) = 0 Then
                    Return PDevelopersList.Item(i).Id
                End If
            Next
        End If
        Return -1

    End Function

    ''' <summary>
    ''' Same first-match rule, using Publisher.CompareTo.
    ''' </summary>
    Public Function ExistsPublisher(publisher As Publisher) As Integer
        If PPublisherList IsNot Nothing Then
            For i As Integer = 0 To PPublisherList.Count - 1

                If PPublisherList.Item(i).CompareTo(publisher) = 0 Then
                    Return PPublisherList.Item(i).Id
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Same first-match rule, using Store.CompareTo.
    ''' </summary>
    Public Function ExistsStore(store As Store) As Integer
        If PStoreList IsNot Nothing Then
            For i As Integer = 0 To PStoreList.Count - 1

                If PStoreList.Item(i).CompareTo(store) = 0 Then
                    Return PStoreList.Item(i).Id
                End If
            Next
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Same first-match rule, using Format.CompareTo.
    ''' </summary>
    Public Function ExistsFormat(gf As Format) As Integer
        If PFormatList IsNot Nothing Then
            For i As Integer = 0 To PFormatList.Count - 1

                If PFormatList.Item(i).CompareTo(gf) = 0 Then
                    Return PFormatList.Item(i).Id
                End If
            Next
        End If
        Return -1

    End Function

    ''' <summary>
    ''' Same first-match rule, using Genre.CompareTo.
    ''' </summary>
    Public Function ExistsGenre(mGenre As Genre) As Integer
        If PGenreList IsNot Nothing Then
            For i As Integer = 0 To PGenreList.Count - 1

                If PGenreList.Item(i).CompareTo(mGenre) = 0 Then
                    Return PGenreList.Item(i).Id
                End If
            Next
        End If
        Return -1

    End Function

    ''' <summary>
    ''' Same first-match rule, using Tag.CompareTo.
    ''' </summary>
    Public Function ExistsTag(mTag As Tag) As Integer
        If PTagsList IsNot Nothing Then
            For i As Integer = 0 To PTagsList.Count - 1
                If PTagsList.Item(i).CompareTo(mTag) = 0 Then
                    Return PTagsList.Item(i).Id
                End If
            Next
        End If
        Return -1
    End Function


#End Region

#Region "Publics - GetItem(s)"
    ''' <summary>
    ''' An empty list returns Nothing at once. Otherwise the first game with this Id is returned, or
    ''' Nothing when none matches.
    ''' </summary>
    Public Function GetGame(id As Integer) As Game
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.Id = id).FirstOrDefault

    End Function

    ''' <summary>
    ''' Looks up the id in the list of the current CollectionType. Board games and any other type
    ''' always give Nothing.
    ''' </summary>
    Public Function GetIntelligentObject(id As Integer) As Object
        Select Case CollectionType
            Case EnumCollectionType.Game
                If PGameList.Count = 0 Then
                    Return Nothing
                End If
                Return (From g As Game In PGameList
                        Where g.Id = id).FirstOrDefault
            Case EnumCollectionType.Book
                If PBookList.Count = 0 Then
                    Return Nothing
                End If
                Return (From g As Data.Book In PBookList
                        Where g.Id = id).FirstOrDefault
            Case EnumCollectionType.BoardGame
                Return Nothing
            Case Else
                Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' Matches on RemoteGuid, the column written by UpdateGameCloudFields, rather than on the local
    ''' Id.
    ''' </summary>
    Public Function GetGame(guid As Guid) As Game
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.RemoteGuid = guid).FirstOrDefault

    End Function

    ''' <summary>
    ''' The first game whose Name equals name wins when names repeat.
    ''' </summary>
    Public Function GetGame(name As String) As Game
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.Name = name).FirstOrDefault

    End Function

    ''' <summary>
    ''' Matches the stored Steam id string exactly as it is given.
    ''' </summary>
    Public Function GetGameFromSteam(idSteam As String) As Game
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.IdSteam = idSteam).FirstOrDefault

    End Function


    ''' <summary>
    ''' Matches the stored Xbox id string exactly as it is given.
    ''' </summary>
    Public Function GetGameFromXbox(idXbox As String) As Game
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.IdXbox = idXbox).FirstOrDefault

    End Function

    ''' <summary>
    ''' The path must equal ExecutablePath as stored; no path normalisation is done.
    ''' </summary>
    Public Function GetGameFromExe(exePath As String) As Game
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.ExecutablePath = exePath).FirstOrDefault

    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty list, when no games are loaded. Otherwise it returns every
    ''' game whose IdDLC equals id, which may be an empty list.
    ''' </summary>
    Public Function GetDLCGames(id As Integer) As List(Of Game)
        If PGameList.Count = 0 Then
            Return Nothing
        End If
        Return (From g As Game In PGameList
                Where g.IdDLC = id).ToList

    End Function


    ''' <summary>
    ''' First platform with this Id, or Nothing.
    ''' </summary>
    Public Function GetPlatform(id As Integer) As Platform
        If PPlatformList.Count = 0 Then
            Return Nothing
        End If
        Return (From p As Platform In PPlatformList
                Where p.Id = id).FirstOrDefault

    End Function


    ''' <summary>
    ''' Matches a platform by its RemoteGuid.
    ''' </summary>
    Public Function GetPlatform(guid As Guid) As Platform
        If PPlatformList.Count = 0 Then
            Return Nothing
        End If
        Return (From p As Platform In PPlatformList
                Where p.RemoteGuid = guid).FirstOrDefault

    End Function

    ''' <summary>
    ''' The first platform with exactly this name, or Nothing.
    ''' </summary>
    Public Function GetPlatform(name As String) As Platform
        If PPlatformList.Count = 0 Then
            Return Nothing
        End If
        Return (From p As Platform In PPlatformList
                Where p.Name = name).FirstOrDefault

    End Function


    ''' <summary>
    ''' Maps free text to a platform name. It returns the Name of the first platform, in list order,
    ''' whose Name equals str or whose Keywords contain it. Unmatched text comes back unchanged, and
    ''' null or empty input gives "".
    ''' </summary>
    Public Function AnalyzePlatformSynonyms(str As String) As String
        If String.IsNullOrEmpty(str) Then Return ""
        For Each p In Instance.PPlatformList
            If p.Name.Equals(str) OrElse p.Keywords IsNot Nothing AndAlso p.Keywords.Contains(str) Then Return p.Name
        Next
        Return str
    End Function


    ''' <summary>
    ''' Gives "" instead of Nothing for an unknown id, so callers can display the result directly.
    ''' </summary>
    Public Function GetPlatformName(p As Integer) As String
        Dim pl As Platform = GetPlatform(p)
        If pl Is Nothing Then
            Return ""
        Else
            Return pl.Name
        End If
    End Function

    ''' <summary>
    ''' First developer with this Id, or Nothing.
    ''' </summary>
    Public Function GetDeveloper(id As Integer) As Developer
        If PDevelopersList.Count = 0 Then
            Return Nothing
        End If
        Return (From d As Developer In PDevelopersList
                Where d.Id = id).FirstOrDefault

    End Function


    Public Function GetDeveloperName(s As Integer) As String
        Dim dl As Developer = GetDeveloper(s)
        If dl Is Nothing Then
            Return ""
        Else
            Return dl.Name
        End If
    End Function

    ''' <summary>
    ''' First publisher with this Id, or Nothing.
    ''' </summary>
    Public Function GetPublisher(id As Integer) As Publisher
        If PPublisherList.Count = 0 Then
            Return Nothing
        End If
        Return (From p As Publisher In PPublisherList
                Where p.Id = id).FirstOrDefault

    End Function


    Public Function GetPublisherName(s As Integer) As String
        Dim p As Publisher = GetPublisher(s)
        If p Is Nothing Then
            Return ""
        Else
            Return p.Name
        End If
    End Function

    ''' <summary>
    ''' First store with this Id, or Nothing.
    ''' </summary>
    Public Function GetStore(s As Integer) As Store
        If PStoreList.Count = 0 Then
            Return Nothing
        End If

        Return (From v As Store In PStoreList
                Where v.Id = s).FirstOrDefault

    End Function

    Public Function GetStoreName(s As Integer) As String
        Dim p As Store = GetStore(s)
        If p Is Nothing Then
            Return ""
        Else
            Return p.Name
        End If
    End Function

    ''' <summary>
    ''' First format with this Id, or Nothing.
    ''' </summary>
    Public Function GetFormat(gf As Integer) As Format
        If PFormatList.Count = 0 Then
            Return Nothing
        End If

        Return (From v As Format In PFormatList
                Where v.Id = gf).FirstOrDefault
    End Function


    Public Function GetFormatName(gf As Integer) As String
        Dim p As Format = GetFormat(gf)
        If p Is Nothing Then
            Return ""
        Else
            Return p.Name
        End If
    End Function

    ''' <summary>
    ''' An unknown format id gets the empty 16-pixel resource image. A known one gets the image for
    ''' its format type.
    ''' </summary>
    Public Function GetFormatTypeImg(gf As Integer) As Image
        Dim p As Format = GetFormat(gf)
        If p Is Nothing Then
            Return My.Resources.empty_16
        Else
            Return GetGameFormatTypeImg(p.Type)
        End If
    End Function
    ''' <summary>
    ''' An unknown format id is reported as Physical.
    ''' </summary>
    Public Function GetFormatType(gf As Integer) As EnumGameFormatType
        Dim p As Format = GetFormat(gf)
        If p Is Nothing Then
            Return EnumGameFormatType.Physical
        Else
            Return p.Type
        End If
    End Function

    Public Function GetGenre(g As Integer) As Genre
        If PGenreList.Count = 0 Then
            Return Nothing
        End If

        Return (From v As Genre In PGenreList
                Where v.Id = g).FirstOrDefault
    End Function


    Public Function GetGenreName(g As Integer) As String
        Dim p As Genre = GetGenre(g)
        If p Is Nothing Then
            Return ""
        Else
            ' Genres expose their text as Title, not Name.
            Return p.Title
        End If
    End Function


    ''' <summary>
    ''' First tag with this Id, or Nothing.
    ''' </summary>
    Public Function GetTag(id As Integer) As Tag
        If PTagsList.Count = 0 Then
            Return Nothing
        End If

        Return (From v As Tag In PTagsList
                Where v.Id = id).FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns the first tag whose Name equals text exactly, or Nothing.
    ''' </summary>
    Public Function GetTag(text As String) As Tag
        If PTagsList.Count = 0 Then
            Return Nothing
        End If

        Return (From v As Tag In PTagsList
                Where v.Name = text).FirstOrDefault
    End Function

#End Region

End Class
