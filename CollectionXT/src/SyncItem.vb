''' <summary>
''' One row of the Sync table: the last synchronization serial number reached for a table.
''' </summary>
Public Class SyncItem
    Public Property Table As SyncTableNames
    Public Property LastUSN As Integer
End Class
