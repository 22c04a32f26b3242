Imports Microsoft.Data.Sqlite

Public Module Database
    ''' <summary>
    ''' Schema version that CreateDatabase stamps on new files and that the upgrade loop climbs to.
    ''' Adding a migration means adding the next Case in UpgradeDatabaseToVX and raising this value
    ''' to match. The CreateDB script must also produce that same schema, because a freshly created
    ''' file is recorded at this version and never runs any Case.
    ''' </summary>
    Const mDATABASE_VERSION As Integer = 26
    ''' <summary>
    ''' Opens mConn itself, runs the CreateDB resource script and the version stamp in one
    ''' transaction, then closes the connection again. Callers that keep using the connection
    ''' afterwards have to reopen it, as the first upgrade case does.
    ''' </summary>
    Public Sub CreateDatabase(mConn As SqliteConnection)
        mConn.Open()
        ' The transaction is begun after Open, since it needs an open connection; the script and
        ' the version stamp both run inside it.
        Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
            Using mCommand As SqliteCommand = New SqliteCommand()
                mCommand.Connection = mConn
                ' While the connection has a pending transaction, Microsoft.Data.Sqlite requires
                ' each command on it to name that transaction, so every command in this module is
                ' enlisted explicitly.
                mCommand.Transaction = mTransaction
                ' The whole creation script is sent as one command text; SqliteCommand runs each
                ' semicolon-separated statement in it in turn.
                mCommand.CommandText = My.Resources.CreateDB
                mCommand.ExecuteNonQuery()
                ' Recording the current constant rather than 1 marks the new file as already
                ' holding every migration, so CheckAndUpgradeDatabase runs none of them on it.
                mCommand.CommandText = "PRAGMA user_version=" & mDATABASE_VERSION.ToString & ";"
                mCommand.ExecuteNonQuery()
                ' The script and the version stamp commit together; if either ExecuteNonQuery
                ' throws, disposing the uncommitted transaction rolls both back and the file keeps
                ' its previous user_version.
                mTransaction.Commit()
            End Using
        End Using
        ' On a normal return the connection is left closed; if a statement throws, Close is
        ' skipped and the exception reaches the caller with the connection still open.
        mConn.Close()
    End Sub

    ''' <summary>
    ''' Brings an existing database up to mDATABASE_VERSION. The connection must already be open,
    ''' because the version query runs on it without opening it. A file at or above the constant is
    ''' left untouched, since there is no downgrade path.
    ''' </summary>
    Public Sub CheckAndUpgradeDatabase(mConn As SqliteConnection)
        Dim mVersion As Integer
        ' The version read runs outside any transaction; each migration step opens its own.
        Using mCommand As SqliteCommand = New SqliteCommand()
            mCommand.Connection = mConn
            ' user_version is an integer SQLite keeps in the file header; it reads 0 on a file
            ' that has never been stamped.
            mCommand.CommandText = "PRAGMA user_version;"
            Integer.TryParse(CStr(mCommand.ExecuteScalar()), mVersion)
        End Using
        ' Example: a file at version 12 goes through 13, 14 and onward to 26, one
        ' UpgradeDatabaseToVX call each, in ascending order. Because each step commits on its own,
        ' an exception in step 17 leaves the file recorded at 16, propagates out of this loop, and
        ' the next call resumes at 17.
        While mVersion < mDATABASE_VERSION
            mVersion += 1
            ' version is passed ByRef so a case can move the counter itself. Case 1 sets it to the
            ' constant, which ends the loop after the full creation instead of replaying cases 2
            ' to 26 on the new schema.
            UpgradeDatabaseToVX(mVersion, mConn)
            ' Stops as soon as the target is reached; the While condition would also stop it on
            ' the next check.
            If (mVersion = mDATABASE_VERSION) Then Exit While
        End While
    End Sub

    ''' <summary>
    ''' Applies the single migration whose number is version. Cases 2 onward each assume the schema
    ''' left by the case before them; for example, case 13 and later use the singular table names
    ''' introduced by case 12. They are therefore only correct when run in ascending order, starting
    ''' just above the file's stored version. A number with no matching case does nothing.
    ''' </summary>
    Private Sub UpgradeDatabaseToVX(ByRef version As Integer, mConn As SqliteConnection)
        Select Case version
            Case 1
                ' Version 1 is reached only from a stored or unparseable version of 0, meaning an
                ' unstamped file. Instead of building the schema step by step, the creation script
                ' produces the latest schema directly.
                CreateDatabase(mConn)
                ' CreateDatabase closes the connection before returning, so it is reopened here
                ' for the caller, which passed it in open and keeps using it.
                mConn.Open()
                ' Jumping the counter to the constant makes CheckAndUpgradeDatabase skip every
                ' remaining case, matching the version CreateDatabase just wrote.
                version = mDATABASE_VERSION
            Case 2
                ' Every case below follows the same pattern: one transaction holds the schema
                ' change and the new user_version, so a failure leaves neither applied and the
                ' step runs again next time. The exception propagates out of the loop, so no later
                ' step runs on a half-migrated file.
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Existing rows get NULL in the new column, as no default is given.
                        mCommand.CommandText = "ALTER TABLE Games ADD COLUMN CDKey VARCHAR(50);"
                        mCommand.ExecuteNonQuery()
                        ' Writing the case number, not the constant, records exactly how far
                        ' migration got. A failure in a later step therefore resumes there rather
                        ' than skipping or repeating this one.
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    ' Commit is reached only if both statements succeeded; leaving the Using block
                    ' without it rolls the step back.
                    mTransaction.Commit()
                End Using

            Case 3
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Genres carries the same bookkeeping columns as the other entity tables:
                        ' USN, RemoteGUID and an IsDirty flag defaulting to 1, so a row is dirty
                        ' from insertion unless the insert sets it otherwise.
                        mCommand.CommandText = "CREATE TABLE [Genres] ( " &
                                               "  [IdGenre] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT, " &
                                               "  [Title] VARCHAR NOT NULL, " &
                                               "  [USN] INTEGER, " &
                                               "  [RemoteGUID] GUID, " &
                                               "  [IsDirty] BOOLEAN DEFAULT 1, " &
                                               "  [Keywords] TEXT);"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using

            Case 4
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' The new column points at Genres(IdGenre), created by case 3, so the two
                        ' steps must stay in this order; existing games start with NULL.
                        mCommand.CommandText = "ALTER TABLE Games ADD COLUMN IdGenre INTEGER CONSTRAINT Genre REFERENCES Genres(IdGenre);"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 5
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Two CREATE TABLE statements share one command text. Games_Tags links
                        ' games to tags with a composite primary key on (IdGame, IdTag), so the
                        ' same pair cannot be stored twice. Case 16 replaces that key with a
                        ' surrogate key, and case 17 restores the pair's uniqueness as an index.
                        mCommand.CommandText = "CREATE TABLE [Tags] ( " &
                                                "[IdTag] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT, " &
                                                "[Name] VARCHAR NOT NULL, " &
                                                "[USN] INTEGER, " &
                                                "[RemoteGuid] GUID, " &
                                                "[IsDirty] BOOLEAN DEFAULT 1, " &
                                                "[BackColor] VARCHAR(9));" &
                                                "  CREATE TABLE [Games_Tags] ( " &
                                                " [IdGame] INTEGER NOT NULL, " &
                                                " [IdTag] INTEGER NOT NULL, " &
                                                " CONSTRAINT [] PRIMARY KEY ([IdGame], [IdTag]));"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 6
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Existing tags get NULL as their ForeColor.
                        mCommand.CommandText = "ALTER TABLE Tags ADD COLUMN ForeColor VARCHAR(9);"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using

            Case 7
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' SQLite's ALTER TABLE cannot change an existing column's definition, so
                        ' Games is rebuilt. Rows are copied into tmp_table, and the table is
                        ' dropped and recreated with the new definitions. Rows are then copied
                        ' back with IdGame listed explicitly, so existing ids, and the Games_Tags
                        ' rows that use them, stay valid. Only the 24 listed columns are carried
                        ' over.
                        mCommand.CommandText = "CREATE TABLE tmp_table AS SELECT IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, Comments, IdSteam, CDKey, IdGenre  FROM Games; DROP TABLE Games;" &
                                                "CREATE TABLE [Games] ( " &
                                                "  [IdGame] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT, " &
                                                "  [Name] VARCHAR NOT NULL, " &
                                                "  [USN] INTEGER, " &
                                                "  [RemoteGuid] GUID, " &
                                                "  [IsDirty] BOOLEAN DEFAULT 1, " &
                                                "  [IdPlatform] INTEGER CONSTRAINT [Platform] REFERENCES [Platforms]([IdPlatform]), " &
                                                "  [IdDeveloper] INTEGER CONSTRAINT [Developer] REFERENCES [Developers]([IdDeveloper]), " &
                                                "  [IdPublisher] INTEGER CONSTRAINT [Publisher] REFERENCES [Publishers]([IdPublisher]), " &
                                                "  [IdStore] INTEGER CONSTRAINT [Store] REFERENCES [Stores]([IdStore]), " &
                                                "  [Description] TEXT, " &
                                                "  [ReleaseDate] DATETIME, " &
                                                "  [PurchaseDate] DATETIME, " &
                                                "  [IdCoverPicture] GUID, " &
                                                "  [InitialPrice] CURRENCY, " &
                                                "  [LowestPrice] CURRENCY, " &
                                                "  [PurchasePrice] CURRENCY, " &
                                                "  [TimePlayed] INTEGER, " &
                                                "  [Rating] INTEGER DEFAULT 3, " &
                                                "  [IdDLC] INTEGER DEFAULT (0), " &
                                                "  [WishlistPriority] INT DEFAULT 3, " &
                                                "  [Comments] TEXT, " &
                                                "  [IdSteam] VARCHAR, " &
                                                "  [CDKey] VARCHAR(50), " &
                                                "  [IdGenre] INTEGER CONSTRAINT [Genre] REFERENCES [Genres]([IdGenre]));  " &
                                                "  INSERT INTO Games(IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, Comments, IdSteam, CDKey, IdGenre) SELECT IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, Comments, IdSteam, CDKey, IdGenre FROM tmp_table;DROP TABLE tmp_table;"

                        ' All five statements run from the one command and share the transaction.
                        ' A failure in any of them, such as a column missing from the SELECT, also
                        ' rolls back the DROP TABLE.
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using

            Case 8
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Many-to-many link between games and genres, keyed on the pair, alongside
                        ' the single IdGenre column that Games already has.
                        mCommand.CommandText = "CREATE TABLE [Games_Genres] ( " &
                                            "[IdGame] INTEGER Not NULL, " &
                                            "[IdGenre] INTEGER Not NULL, " &
                                            "CONSTRAINT [] PRIMARY KEY ([IdGame], [IdGenre]));"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 9
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Status is added without a default, so every existing game starts with a
                        ' NULL status.
                        mCommand.CommandText = "ALTER TABLE Games ADD COLUMN Status SMALLINT;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 10
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' ESD gets the usual sync columns but no Keywords column; case 13 drops
                        ' this table again.
                        mCommand.CommandText = "CREATE TABLE [ESD] ( " &
                            "[IdESD] INTEGER Not NULL PRIMARY KEY AUTOINCREMENT, " &
                            "[Name] VARCHAR Not NULL, " &
                            "[USN] INTEGER, " &
                            "[RemoteGuid] GUID, " &
                            " [IsDirty] BOOLEAN DEFAULT 1);"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 11
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' A plain integer with no REFERENCES clause; existing games start with
                        ' NULL.
                        mCommand.CommandText = "ALTER TABLE Games ADD COLUMN IdESD INTEGER;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 12
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Seven tables are renamed to singular names, while the link tables
                        ' Games_Tags and Games_Genres keep theirs. Every later case refers to
                        ' Game, Genre, Tag and the other new names, so it depends on this step
                        ' having run.
                        mCommand.CommandText = "ALTER TABLE Games RENAME TO Game;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Genres RENAME TO Genre;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Platforms RENAME TO Platform;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Publishers RENAME TO Publisher;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Stores RENAME TO Store;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Tags RENAME TO Tag;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Developers RENAME TO Developer;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 13
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' The ESD table is removed; from here on, Game carries an ESD SMALLINT
                        ' column instead, created by the rebuild below.
                        mCommand.CommandText = "DROP TABLE ESD;"
                        mCommand.ExecuteNonQuery()
                        'weird I'm not sure whether we need to recreate the entire table for the primary key 
                        mCommand.CommandText = "CREATE TEMPORARY TABLE tmp_table AS SELECT IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, Comments, CDKey, Status " &
                                                "FROM Game;" &
                                                "DROP TABLE Game;" &
                                                "CREATE TABLE [Game] ( " &
                                                "  [IdGame] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT, " &
                                                "  [Name] VARCHAR NOT NULL, " &
                                                "  [USN] INTEGER, " &
                                                "  [RemoteGuid] GUID, " &
                                                "  [IsDirty] BOOLEAN DEFAULT 1, " &
                                                "  [IdPlatform] INTEGER CONSTRAINT [Platform] REFERENCES [Platforms]([IdPlatform]), " &
                                                "  [IdDeveloper] INTEGER CONSTRAINT [Developer] REFERENCES [Developers]([IdDeveloper]), " &
                                                "  [IdPublisher] INTEGER CONSTRAINT [Publisher] REFERENCES [Publishers]([IdPublisher]), " &
                                                "  [IdStore] INTEGER CONSTRAINT [Store] REFERENCES [Stores]([IdStore]), " &
                                                "  [Description] TEXT, " &
                                                "  [ReleaseDate] DATETIME, " &
                                                "  [PurchaseDate] DATETIME, " &
                                                "  [IdCoverPicture] GUID, " &
                                                "  [InitialPrice] CURRENCY, " &
                                                "  [LowestPrice] CURRENCY, " &
                                                "  [PurchasePrice] CURRENCY, " &
                                                "  [TimePlayed] INTEGER, " &
                                                "  [Rating] INTEGER DEFAULT 3, " &
                                                "  [IdDLC] INTEGER DEFAULT (0), " &
                                                "  [WishlistPriority] SMALLINT DEFAULT 3, " &
                                                "  [Comments] TEXT, " &
                                                "  [CDKey] VARCHAR(50), " &
                                                "  [Status] SMALLINT, " &
                                                "  [ESD] SMALLINT, " &
                                                "  [IdTheGamesDB] VARCHAR, " &
                                                "  [IdGiantBomb] VARCHAR, " &
                                                "  [UrlGiantBomb] VARCHAR, " &
                                                "  [IdAmazon] VARCHAR(10), " &
                                                "  [IdSteam] INTEGER, " &
                                                "  [ExecutablePath] VARCHAR(256), " &
                                                "  [ExecutableParameters] VARCHAR(50));" &
                                                "  INSERT INTO Game(IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, [Comments], CDKey, Status) Select IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, [Comments], CDKey, Status FROM tmp_table;" &
                                                "CREATE INDEX SteamIndex On Game(IdSteam);  DROP TABLE tmp_table;"

                        ' Runs the whole Game rebuild. The copy list holds 23 columns, and
                        ' IdSteam, IdGenre and IdESD are not among them. After this step, IdGenre
                        ' and IdESD no longer exist on Game, and the new IdSteam INTEGER column
                        ' starts NULL for every row. ESD, the external id columns and the
                        ' executable path and parameters also start NULL. tmp_table is TEMPORARY
                        ' here, so it lives in the temp schema, and SteamIndex is built after the
                        ' rows are copied back.
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using

            Case 14
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        'this is tricky we need to move the timespan from an Int to a TimeSpan sigh...
                        mCommand.CommandText = "SELECT IdGame, TimePlayed FROM Game;"
                        ' tp holds each row's play time, converted from a count of minutes into a
                        ' TimeSpan.
                        Dim tp As TimeSpan
                        Dim IdGame As Integer
                        ' The reader stays open over Game while each row is updated through a
                        ' second command on the same connection and transaction. Every row is
                        ' visited, including those with a NULL TimePlayed.
                        Using mReader As SqliteDataReader = mCommand.ExecuteReader
                            While mReader.Read
                                ' Ordinals are looked up by name on each row, so the column order
                                ' in the SELECT does not matter.
                                Dim ordinal As Integer = mReader.GetOrdinal("TimePlayed")
                                ' NULL becomes TimeSpan.Zero and is stored as 0 afterwards.
                                ' Otherwise the stored integer is read as minutes: 90 gives New
                                ' TimeSpan(0, 90, 0), which is 1 hour 30 minutes.
                                tp = If(mReader.IsDBNull(ordinal), TimeSpan.Zero, New TimeSpan(0, mReader.GetInt32(ordinal), 0))
                                ordinal = mReader.GetOrdinal("IdGame")
                                ' IdGame is the primary key and is declared NOT NULL by the case
                                ' 13 rebuild, so the 0 fallback would match no row in the UPDATE.
                                IdGame = If(mReader.IsDBNull(ordinal), 0, mReader.GetInt32(ordinal))
                                ' Each row gets its own parameterized UPDATE command, built and
                                ' disposed inside the loop.
                                Using mCommand2 As SqliteCommand = New SqliteCommand()
                                    mCommand2.Connection = mConn
                                    mCommand2.Transaction = mTransaction
                                    mCommand2.CommandText = "UPDATE Game SET TimePlayed = @TimePlayed WHERE IdGame = @IdGame"
                                    ' The column now holds ticks: the 90-minute example becomes 90
                                    ' × 60 × 10,000,000 = 54,000,000,000, which needs SQLite's
                                    ' 64-bit INTEGER range. Because the version stamp commits with
                                    ' these updates, the conversion cannot be applied twice to the
                                    ' same file.
                                    mCommand2.Parameters.AddWithValue("@TimePlayed", tp.Ticks)
                                    mCommand2.Parameters.AddWithValue("@IdGame", IdGame)
                                    mCommand2.ExecuteNonQuery()
                                End Using
                            End While
                        End Using
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 15
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Format has a required Type number, not constrained to any range here,
                        ' plus the usual sync and Keywords columns.
                        mCommand.CommandText = "CREATE TABLE [Format] ( " &
                                                "[IdFormat] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT, " &
                                                "[Name] VARCHAR NOT NULL, " &
                                                "[Type] SMALLINT NOT NULL, " &
                                                "[USN] INTEGER, " &
                                                "[RemoteGUID] GUID, " &
                                                "[IsDirty] BOOLEAN DEFAULT 1, " &
                                                "[Keywords] TEXT);"
                        mCommand.ExecuteNonQuery()
                        ' This must run after the CREATE TABLE above in the same transaction,
                        ' because the new column references Format(IdFormat); existing games start
                        ' with NULL.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN IdFormat INTEGER CONSTRAINT Format REFERENCES Format(IdFormat);"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 16
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Games_Tags is rebuilt to gain its own autoincrement key IdGameTag and
                        ' the sync columns. Only IdGame and IdTag are copied, so each existing
                        ' link gets a fresh IdGameTag, a NULL USN and RemoteGuid, and IsDirty 1
                        ' from its default. The composite primary key is gone after this step, so
                        ' duplicate pairs are not blocked until the next case.
                        mCommand.CommandText = "CREATE TABLE tmp_table AS SELECT IdGame, IdTag FROM Games_Tags; " &
                            "DROP TABLE Games_Tags;" &
                            "CREATE TABLE [Games_Tags] ( " &
                            "[IdGameTag] INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT," &
                            " [IdGame] INTEGER NOT NULL, " &
                            "[IdTag] INTEGER NOT NULL, " &
                            "[USN] INTEGER, " &
                            "[RemoteGuid] GUID, " &
                            "[IsDirty] BOOLEAN DEFAULT 1);" &
                            "  INSERT INTO Games_Tags(IdGame, IdTag) SELECT IdGame, IdTag FROM tmp_table;DROP TABLE tmp_table;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 17
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Restores the uniqueness of (IdGame, IdTag) as an index. If duplicate
                        ' pairs exist, the CREATE fails and the transaction rolls back, leaving
                        ' the file at version 16. Every later call then retries this step until
                        ' the duplicates are removed.
                        mCommand.CommandText = " CREATE UNIQUE INDEX [GamesTagsId] " &
                        "    On [Games_Tags]( " &
                        "         [IdGame], " &
                        "         [IdTag]); "
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 18
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Rebuilds Game again with all 32 columns listed on both sides of the
                        ' copy, so every value is carried over. The new table differs from the
                        ' earlier definition in two ways. The REFERENCES clauses on the platform,
                        ' developer, publisher, store and format columns are gone. IdGiantBomb is
                        ' declared VARCHAR(15), a length SQLite does not enforce.
                        mCommand.CommandText = "CREATE TEMPORARY TABLE tmp_table AS SELECT IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, Comments, CDKey, Status, ESD, IdTheGamesDB, IdGiantBomb, UrlGiantBomb, IdAmazon, IdSteam, ExecutablePath, ExecutableParameters, IdFormat FROM Game;" &
                                                "DROP TABLE Game;" &
                                                "CREATE TABLE [Game]( " &
                                                "    [IdGame] INTEGER PRIMARY KEY AUTOINCREMENT NOT NULL, " &
                                                "    [Name] VARCHAR NOT NULL, " &
                                                "    [USN] INTEGER, " &
                                                "    [RemoteGuid] GUID, " &
                                                "    [IsDirty] BOOLEAN DEFAULT 1, " &
                                                "    [IdPlatform] INTEGER, " &
                                                "    [IdDeveloper] INTEGER, " &
                                                "    [IdPublisher] INTEGER, " &
                                                "    [IdStore] INTEGER, " &
                                                "    [Description] TEXT, " &
                                                "    [ReleaseDate] DATETIME, " &
                                                "    [PurchaseDate] DATETIME, " &
                                                "    [IdCoverPicture] GUID, " &
                                                "    [InitialPrice] CURRENCY, " &
                                                "    [LowestPrice] CURRENCY, " &
                                                "    [PurchasePrice] CURRENCY, " &
                                                "    [TimePlayed] INTEGER, " &
                                                "    [Rating] INTEGER DEFAULT 3, " &
                                                "    [IdDLC] INTEGER DEFAULT 0, " &
                                                "    [WishlistPriority] SMALLINT DEFAULT 3, " &
                                                "    [Comments] TEXT, " &
                                                "    [CDKey] VARCHAR(50), " &
                                                "    [Status] SMALLINT, " &
                                                "    [ESD] SMALLINT, " &
                                                "    [IdTheGamesDB] VARCHAR, " &
                                                "    [IdGiantBomb] VARCHAR(15), " &
                                                "    [UrlGiantBomb] VARCHAR, " &
                                                "    [IdAmazon] VARCHAR(10), " &
                                                "    [IdSteam] INTEGER, " &
                                                "    [ExecutablePath] VARCHAR(256), " &
                                                "    [ExecutableParameters] VARCHAR(50), " &
                                                "    [IdFormat] INTEGER);" &
                                                "    INSERT INTO Game(IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, [Comments], CDKey, Status, ESD, IdTheGamesDB, IdGiantBomb, UrlGiantBomb, IdAmazon, IdSteam, ExecutablePath, ExecutableParameters, IdFormat) Select IdGame, Name, USN, RemoteGuid, IsDirty, IdPlatform, IdDeveloper, IdPublisher, IdStore, Description, ReleaseDate, PurchaseDate, IdCoverPicture, InitialPrice, LowestPrice, PurchasePrice, TimePlayed, Rating, IdDLC, WishlistPriority, [Comments], CDKey, Status, ESD, IdTheGamesDB, IdGiantBomb, UrlGiantBomb, IdAmazon, IdSteam, ExecutablePath, ExecutableParameters, IdFormat FROM tmp_table;" &
                                                "CREATE INDEX SteamIndex On Game(IdSteam);  DROP TABLE tmp_table;"
                        ' Dropping the old Game table also dropped its SteamIndex, so the command
                        ' text recreates an index under the same name after the copy.
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 19
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Existing rows take the default 0 in the new column.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN IsPurchased BOOLEAN DEFAULT 0;"
                        mCommand.ExecuteNonQuery()
                        ' Marks as purchased every game whose PurchaseDate compares greater than
                        ' the literal '0001-01-01 00:00:00.000'. Rows with a NULL PurchaseDate
                        ' fail the comparison and stay 0, as do rows equal to the literal.
                        mCommand.CommandText = "UPDATE Game SET IsPurchased = 1 WHERE PurchaseDate > '0001-01-01 00:00:00.000';"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 20
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' IdXbox is free text with no default; existing games start with NULL.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN IdXbox VARCHAR;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 21
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Each PriceHistory row ties a game, a store, a date, a price and a URL
                        ' together, and PHGame indexes the rows by IdGame. Unlike the other
                        ' tables, USN is NOT NULL here, so every insert must supply one. IdStore
                        ' falls back to -1 rather than NULL when omitted.
                        mCommand.CommandText = "CREATE TABLE [PriceHistory]( " &
                                                "[IdPriceHistory] INTEGER Not NULL PRIMARY KEY AUTOINCREMENT, " &
                                                "[USN] Integer Not NULL, " &
                                                "[RemoteGUID] Guid, " &
                                                "[IsDirty] Boolean Default 1, " &
                                                "[IdGame] Integer, " &
                                                "[DateTime] DATETIME, " &
                                                "[Price] Currency, " &
                                                "[URL] VARCHAR, " &
                                                "[IdStore] Integer DEFAULT (- 1));" &
                                                "CREATE Index [PHGame] ON [PriceHistory]([IdGame]);"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 22
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' SQLite adds one column per ALTER TABLE statement, so the two columns
                        ' need two commands.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN IdIGDB VARCHAR;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN UrlIGDB VARCHAR;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using

            Case 23
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' A single GUID column with no default, NULL for existing games.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN IdCoverPicturePfDependent GUID;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 24
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Same shape as the previous case: one nullable GUID column on Game.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN IdBackDropPicture GUID;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 25
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' StartDate and EndDate start NULL for existing games. Hidden, added
                        ' below, defaults to 0, and SQLite reports that default for every existing
                        ' row.
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN StartDate DATETIME;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN EndDate DATETIME;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "ALTER TABLE Game ADD COLUMN Hidden BOOLEAN DEFAULT 0;"
                        mCommand.ExecuteNonQuery()
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
            Case 26
                Using mTransaction As SqliteTransaction = mConn.BeginTransaction()
                    Using mCommand As SqliteCommand = New SqliteCommand()
                        mCommand.Connection = mConn
                        mCommand.Transaction = mTransaction
                        ' Book is a separate table with no link to Game. Title is required, and
                        ' the USN, RemoteGuid and IsDirty columns follow the pattern of the other
                        ' tables.
                        mCommand.CommandText = "CREATE TABLE [Book]([IdBook] Integer PRIMARY KEY AUTOINCREMENT Not NULL, " &
                                               "[USN] Integer,[RemoteGuid] GUID, " &
                                               "[IsDirty] Boolean Default 1, " &
                                               "[Title] VARCHAR Not NULL, " &
                                               "[Summary] Text);"
                        mCommand.ExecuteNonQuery()
                        ' This is the highest case and equals mDATABASE_VERSION, so after it
                        ' commits, the loop in CheckAndUpgradeDatabase ends. A new migration needs
                        ' a Case 27 here and the constant raised together; otherwise it would
                        ' never be reached.
                        mCommand.CommandText = "PRAGMA user_version=" & version.ToString
                        mCommand.ExecuteNonQuery()
                    End Using
                    mTransaction.Commit()
                End Using
        End Select
    End Sub
End Module
