' Loads and inserts Book rows through a SQLite connection that the caller opens and owns. Each
' function opens its own transaction on that connection, so the connection must already be open
' and must have no other transaction pending. GetBooks builds a Book from each row but maps only
' the id, title and sync columns. AddItem writes only the title and summary, then stores the
' generated row id back into the Book object the caller passed in.
Imports System
Imports System.Data.Common
Imports System.Collections
Imports System.Collections.Generic
Imports Microsoft.Data.Sqlite

Public Module BookDataManager
    Public Function GetBooks(ByVal connection As SqliteConnection) As IEnumerable(Of Book)
        Dim items As New List(Of Book)

        Using transaction As SqliteTransaction = connection.BeginTransaction
            Dim count As Integer

            Using command As SqliteCommand = New SqliteCommand
                command.Transaction = transaction
                command.Connection = connection
                ' Columns are read by name through SQLiteHelper, so their order in SELECT * does
                ' not matter.
                command.CommandText = "SELECT * FROM Book;"
                count = 0

                Using reader As SqliteDataReader = command.ExecuteReader
                    While reader.Read
                        Dim item As New Book

                        item.Id = SQLiteHelper.GetSQLiteInt32(reader, "IdBook")
                        item.Name = SQLiteHelper.GetSQLiteString(reader, "Title")
                        item.USN = SQLiteHelper.GetSQLiteInt32(reader, "USN")
                        item.RemoteGuid = SQLiteHelper.GetSQLiteGUID(reader, "RemoteGuid")
                        item.IsDirty = SQLiteHelper.GetSQLiteBoolean(reader, "IsDirty")

                        items.Add(item)
                        count += 1
                    End While

                    reader.Close()
                End Using
            End Using

            ' The transaction only reads, so committing it writes nothing.
            transaction.Commit()
        End Using

        Return items
    End Function

    Public Sub AddItem(ByVal connection As SqliteConnection, ByVal item As Book)
        Using transaction As SqliteTransaction = connection.BeginTransaction

            Using command As SqliteCommand = New SqliteCommand
                command.Transaction = transaction
                command.Connection = connection
                command.CommandText = "INSERT INTO Book (Title, Summary) VALUES(@Title,@Summary)"
                ' A Nothing Name or Summary is stored as an empty string, not as NULL.
                command.Parameters.AddWithValue("@Title", If(item.Name, String.Empty))
                command.Parameters.AddWithValue("@Summary", If(item.Summary, String.Empty))
                command.ExecuteNonQuery()
                ' The row id is read inside the same transaction, before the commit, so it belongs
                ' to this insert.
                item.Id = SQLiteHelper.GetLastInsertRowId(connection, transaction)
            End Using

            ' If ExecuteNonQuery throws, this commit is skipped and disposing the transaction
            ' rolls the insert back.
            transaction.Commit()
        End Using
    End Sub
End Module
