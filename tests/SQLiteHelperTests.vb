Imports Microsoft.Data.Sqlite

Public Class SQLiteHelperTests

    <Fact>
    Public Sub NullColumnsGiveTheirDefaults()
        ' An in-memory database gives one row with a NULL column named n. Each helper must return
        ' its type's default instead of throwing: an empty string, 0, zero, MinValue, a zero
        ' TimeSpan, Guid.Empty, Color.Empty and False.
        Using db As New SqliteConnection("Data Source=:memory:")
            db.Open()
            Dim cmd As New SqliteCommand("SELECT NULL AS n", db)
            Using reader = cmd.ExecuteReader()
                reader.Read()
                Assert.Equal(String.Empty, SQLiteHelper.GetSQLiteString(reader, "n"))
                Assert.Equal(0, SQLiteHelper.GetSQLiteInt32(reader, "n"))
                Assert.Equal(Decimal.Zero, SQLiteHelper.GetSQLiteDecimal(reader, "n"))
                Assert.Equal(DateTime.MinValue, SQLiteHelper.GetSQLiteDateTime(reader, "n"))
                Assert.Equal(New TimeSpan(0), SQLiteHelper.GetSQLiteTimeSpan(reader, "n"))
                Assert.Equal(Guid.Empty, SQLiteHelper.GetSQLiteGUID(reader, "n"))
                Assert.Equal(Color.Empty, SQLiteHelper.GetSQLiteColor(reader, "n"))
                Assert.False(SQLiteHelper.GetSQLiteBoolean(reader, "n"))
            End Using
        End Using
    End Sub

End Class
