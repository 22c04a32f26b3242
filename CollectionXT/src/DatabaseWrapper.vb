Imports System.Data
Imports System.IO
Imports CollectionXT.Data
Imports Microsoft.Data.Sqlite

''' <summary>
''' Holds the one SqliteConnection used across the app. The constructor builds the connection but
''' does not open it.
''' </summary>
Public Class DatabaseWrapper
    Private mstrConnectionString As String
    Private mConn As SqliteConnection

#Region "Singleton"

    Private Shared mInstance As DatabaseWrapper = Nothing
    Private Shared ReadOnly mylock As New Object

    Private Sub New()
        ' load db or create db file
        InitConnection()
    End Sub

    ReadOnly Property Connection As SqliteConnection
        Get
            Return mConn
        End Get
    End Property

    Public Shared ReadOnly Property Instance(Optional type As EnumCollectionType = EnumCollectionType.Game) As DatabaseWrapper
        Get
            ' Checked twice: the outer test skips the lock once the instance exists, and the inner
            ' test stops two threads that both passed the outer test from each building an
            ' instance. The type argument is never read.
            If mInstance Is Nothing Then
                SyncLock mylock
                    If mInstance Is Nothing Then
                        mInstance = New DatabaseWrapper()
                    End If
                End SyncLock
            End If
            Return mInstance
        End Get
    End Property

#End Region

#Region "Connection Management"

    ''' <summary>
    ''' Init Connection
    ''' </summary>
    Sub InitConnection()
        Dim dbFile = GetDatabaseFilePath()

        ' When only the older "gamext.db" file exists, it is copied to the current name so
        ' existing data is kept. The old file stays in place.
        If Not IO.File.Exists(dbFile) AndAlso IO.File.Exists(GetApplicationDataFolder() & "gamext.db") Then
            ' update existing db name if needed
            File.Copy(GetApplicationDataFolder() & "gamext.db", GetDatabaseFilePath())
        End If

        mstrConnectionString = String.Format("Data Source={0}", dbFile)
        ' Building the connection does not create the file. If the file is still missing,
        ' Database.CreateDatabase creates it and its tables.
        mConn = New SqliteConnection(mstrConnectionString)

        '' create database and associate tables
        If Not File.Exists(dbFile) Then
            '' permet de verifier que le fichier existe sinon le créer
            '' une premiere approche qui ne marche pas :
            '' Creation d'un fichier vide et CREATE TABLE IF NOT EXISTS
            '' cela génère une erreur 8, readonly car il ne crée pas le fichier

            '' DatabaseWrapper.Instance.CreateNewDatabase avec la CT eConnection ne marche pas
            '' le CREATE TABLE devrait créer le fichier mais encore erreur 8 Read Only
            '' par contre avec la DBconnection (en memoire) ca créer bien le fichier et passe le create script

            Database.CreateDatabase(mConn)
        End If
    End Sub


    ''' <summary>
    ''' Open Connection
    ''' </summary>
    Sub OpenConnection()
        ' The state is checked first, so repeated calls leave an open connection as it is.
        If Connection.State <> ConnectionState.Open Then Connection.Open()
    End Sub

    ''' <summary>
    ''' Close Connection
    ''' </summary>
    Sub CloseConnection()
        If Connection.State = ConnectionState.Open Then Connection.Close()
    End Sub

    ''' <summary>
    ''' Dispose Connection
    ''' </summary>
    Sub DisposeConnection()
        If Connection IsNot Nothing Then Connection.Dispose()
    End Sub

#End Region

    ''' <summary>
    '''     Create a backup of the database
    ''' </summary>
    ''' <param name="DbOut"></param>
    ''' <param name="rewrite">Overwrite if file exist</param>
    Sub Backup(DbOut As String, rewrite As Boolean)
        ' Without rewrite, an existing target is kept and File.Copy then throws IOException.
        If (File.Exists(DbOut)) Then If (rewrite) Then File.Delete(DbOut)

        ' The connection is closed so it does not hold the file while it is copied. Afterwards it
        ' is reopened, even if it was closed before the call.
        Connection.Close()

        File.Copy(GetDatabaseFilePath(), DbOut)

        Connection.Open()
    End Sub
End Class
