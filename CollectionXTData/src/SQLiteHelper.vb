' Shared helpers read typed values from a Microsoft.Data.Sqlite reader by column name and return a
' fixed default when the column holds NULL. They also fetch the last inserted row id and read
' BLOBs in chunks. Each name-based getter first resolves the ordinal with GetOrdinal, so an
' unknown column name throws instead of giving the default. Color and GUID columns are read as
' text through GetSQLiteString and then converted, which is where empty text turns into
' Color.Empty or Guid.Empty.
Imports Microsoft.Data.Sqlite
Imports System.IO

Public Class SQLiteHelper

    ''' <summary>
    ''' last_insert_rowid() is scoped to the connection, so this must run on the same connection
    ''' that did the INSERT. SQLite reports 0 when that connection has inserted nothing.
    ''' </summary>
    Public Shared Function GetLastInsertRowId(db As SqliteConnection, tra As SqliteTransaction) As Integer
        Dim cmd As New SqliteCommand("SELECT last_insert_rowid()", db)
        ' Microsoft.Data.Sqlite requires a command to be enlisted in the connection's active
        ' transaction, so callers inside a transaction must pass it.
        If tra IsNot Nothing Then cmd.Transaction = tra
        Dim reader As SqliteDataReader = cmd.ExecuteReader()
        Dim id As Integer = 0
        If reader.Read() Then
            id = reader.GetInt32(0)
        End If
        reader.Close()
        cmd.Dispose()
        Return id
    End Function

    Public Shared Function GetSQLiteTimeSpan(self As SqliteDataReader, columnName As String) As TimeSpan
        Dim idx As Integer = self.GetOrdinal(columnName)
        ' Durations are stored as an Int64 tick count, and NULL becomes a zero-length TimeSpan.
        Dim ts As Object = If(self.IsDBNull(idx), New TimeSpan(0), New TimeSpan(self.GetInt64(idx)))
        If ts Is Nothing Then Return Nothing
        Return CType(ts, TimeSpan)
    End Function

    Public Shared Function GetSQLiteDecimal(self As SqliteDataReader, columnName As String) As Decimal
        Dim idx As Integer = self.GetOrdinal(columnName)
        If Not self.IsDBNull(idx) Then
            Return self.GetDecimal(idx)
        End If
        Return Decimal.Zero
    End Function

    Public Shared Function GetSQLiteInt32(self As SqliteDataReader, columnName As String) As Integer
        Dim idx As Integer = self.GetOrdinal(columnName)
        If Not self.IsDBNull(idx) Then
            Return self.GetInt32(idx)
        End If
        Return 0
    End Function

    Public Shared Function GetSQLiteInt64(self As SqliteDataReader, columnName As String) As Long
        Dim idx As Integer = self.GetOrdinal(columnName)
        If Not self.IsDBNull(idx) Then
            Return self.GetInt64(idx)
        End If
        Return 0
    End Function

    Public Shared Function GetSQLiteInt(self As SqliteDataReader, columnName As String) As Long
        Dim idx As Integer = self.GetOrdinal(columnName)
        Dim i As Integer = 0
        If Not self.IsDBNull(idx) Then
            ' The value is turned into text and parsed as a 32-bit integer. Text that is not a
            ' whole number, or that lies outside the Int32 range, leaves i at 0.
            Integer.TryParse(CStr(self.GetValue(idx)), i)
            Return i
        End If
        Return 0
    End Function

    Public Shared Function GetSQLiteString(self As SqliteDataReader, columnName As String) As String
        Dim idx As Integer = self.GetOrdinal(columnName)
        If Not self.IsDBNull(idx) Then
            Return self.GetString(idx)
        End If
        Return String.Empty
    End Function

    Public Shared Function GetSQLiteDateTime(self As SqliteDataReader, columnName As String) As DateTime
        Dim idx As Integer = self.GetOrdinal(columnName)
        If Not self.IsDBNull(idx) Then
            Return self.GetDateTime(idx)
        End If
        ' NULL maps to DateTime.MinValue, which this method returns the same way as a stored
        ' minimum date.
        Return DateTime.MinValue
    End Function

    Public Shared Function GetSQLiteBoolean(self As SqliteDataReader, columnName As String) As Boolean
        Dim idx As Integer = self.GetOrdinal(columnName)
        If Not self.IsDBNull(idx) Then
            Return self.GetBoolean(idx)
        End If
        Return False
    End Function

    Public Shared Function GetSQLiteBytes(reader As SqliteDataReader, index As Integer) As Byte()
        ' Reads the BLOB at the given ordinal in 2048-byte chunks, advancing fieldOffset by each
        ' count returned until GetBytes reports 0 bytes. A 5000-byte value takes reads of 2048,
        ' 2048 and 904, then a fourth read that returns 0.
        Dim buffer As Byte() = New [Byte](2047) {}
        Dim bytesRead As Long
        Dim fieldOffset As Long = 0
        Using stream As New MemoryStream()
            bytesRead = reader.GetBytes(index, fieldOffset, buffer, 0, buffer.Length)
            While bytesRead > 0
                stream.Write(buffer, 0, CInt(bytesRead))
                fieldOffset += bytesRead
                bytesRead = reader.GetBytes(index, fieldOffset, buffer, 0, buffer.Length)
            End While
            Return stream.ToArray()
        End Using
    End Function

    Public Shared Function GetSQLiteColor(self As SqliteDataReader, columnName As String) As System.Drawing.Color
        ' NULL or empty text reaches StringToColor as an empty string and, with throwOnFail False,
        ' comes back as Color.Empty.
        Return PublicFcts.StringToColor(GetSQLiteString(self, columnName), False)
    End Function

    Public Shared Function GetSQLiteGUID(self As SqliteDataReader, columnName As String) As Guid
        Dim gs As String = GetSQLiteString(self, columnName)
        If String.IsNullOrEmpty(gs) = True Then
            Return Guid.Empty
        Else
            ' Non-empty text that is not a valid GUID makes Guid.Parse throw FormatException.
            Return Guid.Parse(gs)
        End If
    End Function

End Class
