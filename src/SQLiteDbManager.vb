' Runs SQLite access through one shared instance. getInstance builds the connection string from a
' file name. Each query method opens its own connection, runs the SQL and disposes the connection
' before it returns. Errors are caught instead of thrown: setErrorMsg stores them in getErrorMsg,
' and the method returns an empty or default result. DbHelper reads getErrorMsg after each call to
' detect failures.
Imports System.Data.SQLite

Public Class SQLiteDbManager
    Public Property getErrorMsg() As String
    Private Shared instance As SQLiteDbManager
    Private connectionString As String
    Private myConString As New Hashtable
    Private bErrorStatus As Boolean = False
    ''' <summary>
    ''' Format template whose {0} the constructor fills with the file name, so app.db gives "Data
    ''' Source=app.db;Version=3;".
    ''' </summary>
    Public curDB As String = "Data Source={0};Version=3;"

    ''' <summary>
    ''' A new instance replaces the shared one when a non-empty name is given or none exists yet.
    ''' Calls with an empty name reuse the current instance and its database.
    ''' </summary>
    Public Shared Function getInstance(Optional ByVal dbName As String = "") As SQLiteDbManager
        If instance Is Nothing OrElse Not String.IsNullOrEmpty(dbName) Then
            instance = New SQLiteDbManager(dbName)
        End If
        Return instance
    End Function

    Private Sub New(ByVal _FileName As String)
        connectionString = String.Format(curDB, _FileName)

        bErrorStatus = False
    End Sub

    ''' <summary>
    ''' Returns the row count from ExecuteNonQuery, or 0 when the SQL is empty or the statement
    ''' fails.
    ''' </summary>
    Public Function ExecuteStatement(ByVal strsql As String) As Long
        If String.IsNullOrEmpty(strsql) Then
            Return 0
        End If
        bErrorStatus = False
        Dim lRes As Long
        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using cmd As New SQLiteCommand(strsql, myCon)
                    myCon.Open()
                    lRes = cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, strsql)
        End Try
        Return lRes
    End Function

    ''' <summary>
    ''' Returns Nothing for empty SQL. On failure the DataSet already created comes back empty, so
    ''' only getErrorMsg reveals the error. sTableName, when given, names the filled table.
    ''' </summary>
    Public Function getDataset(ByVal strsql As String, Optional ByVal sTableName As String = "") As DataSet
        If String.IsNullOrEmpty(strsql) Then
            Return Nothing
        End If
        Dim ds As New DataSet
        bErrorStatus = False
        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using cmd As New SQLiteCommand(strsql, myCon)
                    myCon.Open()
                    Using myAdapter As New SQLiteDataAdapter(strsql, myCon)
                        If sTableName <> "" Then
                            myAdapter.Fill(ds, sTableName)
                        Else
                            myAdapter.Fill(ds)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, strsql)
        End Try

        Return ds
    End Function

    ''' <summary>
    ''' Returns Nothing for empty SQL, and an empty DataTable when the query fails.
    ''' </summary>
    Public Function getDatatable(ByVal strsql As String) As DataTable
        If String.IsNullOrEmpty(strsql) Then
            Return Nothing
        End If
        Dim dt As New DataTable
        bErrorStatus = False
        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using cmd As New SQLiteCommand(strsql, myCon)
                    myCon.Open()
                    Using myAdapter As New SQLiteDataAdapter(strsql, myCon)
                        myAdapter.Fill(dt)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, strsql)
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Gives the first row of the first result table. A query with no rows throws at Rows(0) and
    ''' lands in the catch, which yields Nothing with getErrorMsg set.
    ''' </summary>
    Public Function getDataRow(ByVal sSQL As String) As DataRow
        Dim myRow As DataRow = Nothing
        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using myCmd As New SQLiteCommand(sSQL, myCon)
                    myCon.Open()
                    Using myAdapter As New SQLiteDataAdapter(myCmd)
                        Dim ds As New DataSet
                        myAdapter.Fill(ds)
                        myRow = ds.Tables(0).Rows(0)
                        Return myRow
                    End Using
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, sSQL)
        End Try
        Return myRow
    End Function

    Public Function InsertRecord(ByVal sSQL As String) As Integer
        Dim i As Integer = 0
        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using myCmd As New SQLiteCommand(sSQL, myCon)
                    myCon.Open()
                    i = myCmd.ExecuteNonQuery
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, sSQL)
        End Try
        Return i
    End Function

    ''' <summary>
    ''' Takes the caller's command, attaches a fresh connection and disposes the command on exit, so
    ''' the caller cannot reuse it afterwards. The error text carries no SQL.
    ''' </summary>
    Public Function InsertRecord(ByVal insertCmd As SQLiteCommand) As Integer
        Dim i As Integer = 0
        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using (insertCmd)
                    insertCmd.Connection = myCon
                    myCon.Open()
                    i = insertCmd.ExecuteNonQuery
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, "")
        End Try
        Return i
    End Function

    Public Function ExecuteDataReader(ByVal strsql As String) As SQLiteDataReader
        Dim MyDataReader As SQLiteDataReader = Nothing
        bErrorStatus = False

        Dim myCon As SQLiteConnection = Nothing
        Try
            myCon = New SQLiteConnection(connectionString)
            Using command As New SQLiteCommand(strsql, myCon)
                myCon.Open()
                ' CloseConnection keeps the connection open for the reader and closes it when the
                ' reader is closed, so the caller must close the returned reader.
                MyDataReader = command.ExecuteReader(CommandBehavior.CloseConnection)
            End Using
        Catch ex As Exception
            ' On failure no reader owns the connection, so it is closed here and Nothing is
            ' returned.
            If myCon IsNot Nothing Then myCon.Close()
            setErrorMsg(ex, strsql)
        End Try
        Return MyDataReader
    End Function

    Public Function ExecuteDataScalar(ByVal strsql As String) As Object

        Dim objRet As Object = Nothing

        bErrorStatus = False

        Try
            Using myCon As New SQLiteConnection(connectionString)
                Using command As New SQLiteCommand

                    myCon.Open()
                    command.Connection = myCon
                    command.CommandText = strsql
                    objRet = command.ExecuteScalar

                    ' A DBNull result becomes an empty string. When the query gives no row,
                    ' ExecuteScalar returns Nothing and that is passed through.
                    If IsDBNull(objRet) Then
                        objRet = ""
                    End If
                    myCon.Close()
                End Using
            End Using
        Catch ex As Exception
            setErrorMsg(ex, strsql)
        End Try
        Return objRet
    End Function

    Public Function getSeqKey(ByVal strSQL As String) As Integer
        Dim myCon As New SQLiteConnection(connectionString)
        Dim myCmd As New SQLiteCommand
        Dim result As Integer

        bErrorStatus = False
        Try
            myCmd.Connection = myCon
            myCmd.CommandText = strSQL
            myCon.Open()

            ' CInt fails on a DBNull or non-numeric result, and the catch then leaves result at 0.
            result = CInt(myCmd.ExecuteScalar())
        Catch ex As Exception
            setErrorMsg(ex, strSQL)
        Finally
            myCmd.Dispose()
            myCon.Close()
        End Try
        Return result
    End Function

    Public Shared Function ReplaceEscapeChars(ByVal strCheck As String) As String
        If strCheck = "" Then
            Return strCheck
        End If
        ' Doubling single quotes lets the value sit inside a single-quoted SQL literal. An empty
        ' or Nothing argument is returned unchanged, since VB's = "" test matches both.
        strCheck = strCheck.Replace("'", "''")
        strCheck = strCheck.Replace("""", """")

        Return strCheck
    End Function

    ''' <summary>
    ''' Trims, escapes and quotes a value for direct use in SQL text: it's becomes 'it''s' and a
    ''' blank value becomes ''.
    ''' </summary>
    Public Shared Function PrepareStr(ByVal strVal As String) As String

        If strVal.Trim() = "" Then
            Return "''"
        End If
        Return "'" & SQLiteDbManager.ReplaceEscapeChars(strVal.Trim()) & "'"
    End Function

    ''' <summary>
    ''' Maps DBNull to newVal, or to "" when newVal is empty. Any other value goes through ToString.
    ''' </summary>
    Public Shared Function FixDBNull(ByVal dbvalue As Object, Optional ByVal newVal As String = "") As String
        If dbvalue Is DBNull.Value Then
            If newVal.Length > 0 Then
                Return newVal
            Else
                Return ""
            End If
        End If
        Return dbvalue.ToString
    End Function

    ''' <summary>
    ''' Each failure replaces the previous text with the message, source, stack trace and SQL,
    ''' separated by blank lines.
    ''' </summary>
    Public Sub setErrorMsg(e As Exception, Optional _sql As String = "")
        getErrorMsg = String.Empty
        getErrorMsg += e.Message + Environment.NewLine + Environment.NewLine
        getErrorMsg += e.Source + Environment.NewLine + Environment.NewLine
        getErrorMsg += e.StackTrace + Environment.NewLine + Environment.NewLine
        getErrorMsg += _sql
    End Sub
End Class
