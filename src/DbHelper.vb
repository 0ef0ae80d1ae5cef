' Reads the table list and the column list of a table from the database held by the shared
' SQLiteDbManager instance. Both functions fetch that instance with an empty name, so an earlier
' getInstance call must have named the file. Failures are not thrown: each call clears DbError and
' then copies the manager's getErrorMsg into it for the caller to check.
Imports System.Data.SQLite

Public Class DbHelper
    Public Shared Property DbError() As String = String.Empty

    Public Shared Function load_all_tables() As DataTable
        Dim dbManager As SQLiteDbManager = SQLiteDbManager.getInstance("")
        DbError = String.Empty
        ' Leaves out non-table entries, the android_metadata table and SQLite's internal tables
        ' whose names start with sqlite.
        Dim sql_load As String = "SELECT type,name,tbl_name,rootpage,sql FROM sqlite_master WHERE type = 'table' and tbl_name <> 'android_metadata' and tbl_name not like 'sqlite%'"
        Dim dt As DataTable = dbManager.getDatatable(sql_load)
        If Not String.IsNullOrEmpty(dbManager.getErrorMsg) Then
            DbError = dbManager.getErrorMsg
        End If

        Return dt
    End Function

    Public Shared Function load_all_columns(_table_name) As DataTable
        Dim dbManager As SQLiteDbManager = SQLiteDbManager.getInstance("")
        Dim dt As DataTable = Nothing
        DbError = String.Empty

        Dim sql_table_info As String = "pragma table_info(""" & Replace(_table_name & "", """", """""") & """)"
        dt = dbManager.getDatatable(sql_table_info)
        If Not String.IsNullOrEmpty(dbManager.getErrorMsg) Then
            DbError = dbManager.getErrorMsg
        End If
        ' Key handling runs only when this load set no DbError.
        If String.IsNullOrEmpty(DbError) Then
            Dim HAS_ID As Boolean = False
            For Each dcols As DataRow In dt.Rows
                If dcols("name").ToUpper = "_ID" Or dcols("name").ToUpper = "ID" Then
                    HAS_ID = True
                    Exit For
                End If
                If dcols("pk") = "1" Then
                    HAS_ID = True
                    Exit For
                End If
            Next

            ' If no column is named _ID or ID in any case, and none has pk 1, a synthetic INTEGER
            ' primary key row named _ID goes first.
            If HAS_ID = False Then
                Dim drId As DataRow = dt.NewRow
                drId("cid") = "0"
                drId("name") = "_ID"
                drId("type") = "INTEGER"
                drId("notnull") = "1"
                drId("dflt_value") = ""
                drId("pk") = "1"
                dt.Rows.InsertAt(drId, 0)
            End If

            ' Renumbers cid from 0 after any insert, so columns a and b with cid 0 and 1 become
            ' _ID 0, a 1, b 2.
            Dim irow As Integer = 0
            For Each dcols As DataRow In dt.Rows
                dt.Rows(irow)("cid") = Convert.ToString(irow)
                irow += 1
            Next
        End If


        Return dt
    End Function
End Class
