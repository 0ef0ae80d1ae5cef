''' <summary>
''' Generates the Java source of an Android DbSchema class from SQLite table metadata, writes it to
''' DbSchema.java under the configured output path and returns the same text. createDBSchemaClass
''' first writes the header from createSchemaHeader, which opens the outer class and fills in the
''' database name and version. It then loads each table's columns into dtCols and emits a nested
''' Table_ class holding the table name, column constants, CREATE TABLE and DROP TABLE strings and a
''' column array. All output builds up in mSchema, which is never cleared, so a second call on the
''' same instance appends to the first output.
''' </summary>
Public Class SQLiteDBSchemaGen
    Private Shared TAB1 As String = Space(4)
    Private Shared TAB2 As String = Space(8)
    Private Shared TAB3 As String = Space(12)
    Private Shared TAB4 As String = Space(16)

    Private Shared LINE1 As String = vbCrLf
    Private Shared LINE2 As String = vbCrLf & vbCrLf

    Private mSchema As New System.Text.StringBuilder
    Private table_list As New List(Of String)
    Private frmVars As New Dictionary(Of String, String)
    Private DataMapping As New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds the columns of the table being generated and is replaced on each loop pass, so
    ''' findTablePrimaryKey sees only the most recently loaded table.
    ''' </summary>
    Private dtCols As New DataTable

    Sub New(ByVal _table_list As List(Of String), ByVal _frmVars As Dictionary(Of String, String))

        table_list = _table_list
        frmVars = _frmVars

    End Sub

    ''' <summary>
    ''' A missing key yields an empty string, so an absent version would print "DATABASE_VERSION =
    ''' ;" in the header.
    ''' </summary>
    Private Function getFormVar(ByVal mValue As String) As String
        Dim ret = ""
        If frmVars.ContainsKey(mValue) Then
            ret = frmVars.Item(mValue)
        End If

        Return ret

    End Function

    Function createDBSchemaClass() As String

        Dim strTable As String = ""
        Dim outPath As String = My.Settings.myOutputPath

        'Create Header
        mSchema.AppendLine(createSchemaHeader)

        'create SQL for each table
        For Each mTable In table_list

            strTable = mTable
            dtCols = DbHelper.load_all_columns(mTable)
            ' SQLiteDbManagerGen refers to these nested classes through the same Utils.ToTitleCase
            ' call, so both generators must be given the same table names.
            mSchema.AppendLine(TAB1 & String.Format("public static final class Table_{0} implements BaseColumns ", Utils.ToTitleCase(strTable)) & " { ")
            mSchema.AppendLine(TAB2 & "// Table Name")
            mSchema.AppendLine(TAB2 & "public static final String TABLE_NAME = """ & strTable & """;")
            mSchema.AppendLine()

            'create columns
            mSchema.AppendLine(TAB2 & "// Table Columns")
            For Each row As DataRow In dtCols.Rows
                ' For example, user_id gives COL_USER_ID = "user_id": the constant name is
                ' uppercased and the value keeps its original case.
                mSchema.AppendLine(TAB2 & "public static final String COL_" & row("name").ToUpper & " = """ & row("name") & """;")
            Next
            mSchema.AppendLine()

            'create sql
            mSchema.AppendLine(TAB2 & "// Create Table Statement")
            mSchema.AppendLine(TAB2 & String.Format("public static final String CREATE_TABLE = ""CREATE TABLE IF NOT EXISTS {0} ( """, strTable) & " + ")

            Dim strSql As String = ""
            For Each row As DataRow In dtCols.Rows
                If isPrimaryKey(row) Then
                    Dim isAuto As Boolean = True
                    Dim mType As String = row("type").ToUpper

                    ' Only INTEGER or LONG keys get AUTOINCREMENT, in any letter case because the
                    ' type was uppercased; a TEXT key ends in "PRIMARY KEY ," instead.
                    If mType <> "INTEGER" And mType <> "LONG" Then
                        isAuto = False
                    End If
                    strSql &= TAB3 & "COL_" & row("name").ToUpper & " + "" " & mType & " NOT NULL PRIMARY KEY"
                    If isAuto Then
                        strSql &= " AUTOINCREMENT,  "" + " & vbCrLf
                    Else
                        strSql &= " ,"" + " & vbCrLf
                    End If
                Else

                    Dim mDefValue As String = SQLiteDbManager.FixDBNull(row("dflt_value"), "")
                    ' check_default_value supplies both the comma and the closing quote of this
                    ' column's Java string literal.
                    strSql &= TAB3 & "COL_" & row("name").ToUpper & " + "" " & row("type").ToUpper & IIf(row("notnull") = "1", " NOT NULL", "") &
                                        check_default_value(mDefValue) & " + " & vbCrLf

                End If

            Next
            ' Keeps everything before the last comma, which is the separator after the final
            ' column, then closes the SQL and the Java statement. For example, a last line
            ' COL_NAME + " TEXT," + becomes COL_NAME + " TEXT );";. With no columns, LastIndexOf
            ' returns -1 and Mid throws on the negative length.
            strSql = Mid(strSql, 1, strSql.LastIndexOf(",")) & " );"";"
            mSchema.AppendLine(strSql)
            mSchema.AppendLine()

            'drop table
            mSchema.AppendLine(TAB2 & "// Drop table statement")
            mSchema.AppendLine(TAB2 & String.Format("public static final String DROP_TABLE = ""DROP TABLE IF EXISTS {0};"";", strTable))
            mSchema.AppendLine()

            'array of columns (for select all)
            mSchema.AppendLine(TAB2 & "// Columns list array")
            mSchema.AppendLine(TAB2 & "public static final String[] allColumns = {")
            Dim strColumns As String = ""
            For Each row As DataRow In dtCols.Rows
                strColumns &= TAB3 & "COL_" & row("name").ToUpper & "," & vbCrLf
            Next
            ' This uses the same trim as for CREATE_TABLE: the final comma and line break are
            ' replaced by " };".
            strColumns = Mid(strColumns, 1, strColumns.LastIndexOf(",")) & " };"
            mSchema.AppendLine(strColumns)

            mSchema.AppendLine(TAB1 & "}" & vbCrLf)
        Next

        ' Closes the DbSchema class that was opened in createSchemaHeader.
        mSchema.AppendLine("}")

        'write to file
        Try

            ' The file name is appended with no separator, so myOutputPath must already end with
            ' one. A write failure is only shown in a message box, and the text is still returned.
            Utils.WriteClassToDisk(String.Format("{0}DbSchema.java", outPath), mSchema.ToString)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        Return mSchema.ToString()

    End Function

    ''' <summary>
    ''' Returns the DEFAULT clause, if any, plus the comma and quote that end the column's Java
    ''' literal. For example, "0" gives  DEFAULT 0," and an empty value gives ,". The value is
    ''' inserted verbatim.
    ''' </summary>
    Private Function check_default_value(ByVal mValue As String) As String

        Dim output As String = String.Empty
        If Not String.IsNullOrEmpty(mValue) Then

            output = " DEFAULT " & mValue & ","""
        Else
            output = ","""
        End If

        Return output

    End Function

    Private Function createSchemaHeader() As String

        Dim mHeader As New System.Text.StringBuilder

        mHeader.AppendLine("package " & My.Settings.myLastPackageName & ";")
        mHeader.AppendLine()
        mHeader.AppendLine("import android.provider.BaseColumns;")
        mHeader.AppendLine()
        mHeader.AppendLine("public class DbSchema {")
        mHeader.AppendLine(TAB1 & "private static final String TAG = ""DbSchema"";")
        mHeader.AppendLine()
        mHeader.AppendFormat(TAB1 & "public static final String DATABASE_NAME = ""{0}"";" & vbCrLf, getFormVar(frmTableConfig.enuFormVar.DB_Name))
        mHeader.AppendFormat(TAB1 & "public static final int DATABASE_VERSION = {0};" & vbCrLf, getFormVar(frmTableConfig.enuFormVar.DB_Version))
        mHeader.AppendLine(TAB1 & "public static final String SORT_ASC = "" ASC"";")
        mHeader.AppendLine(TAB1 & "public static final String SORT_DESC = "" DESC"";")
        mHeader.AppendLine(TAB1 & "public static final String[] ORDERS = {SORT_ASC,SORT_DESC};")
        mHeader.AppendLine(TAB1 & "public static final int OFF = 0;")
        mHeader.AppendLine(TAB1 & "public static final int ON = 1;")

        Return mHeader.ToString

    End Function

    ''' <summary>
    ''' Returns the trimmed name of the first column in dtCols whose pk is "1", or an empty string
    ''' when none matches.
    ''' </summary>
    Private Function findTablePrimaryKey() As String
        Dim output As String = ""
        For Each row In dtCols.Rows

            If CStr(row("pk")).Trim().Equals("1") Then
                output = row("name").Trim()
                Exit For
            End If
        Next

        Return output

    End Function


    ''' <summary>
    ''' Only a pk of exactly "1" after trimming counts, so in a composite key the columns numbered 2
    ''' and up are written as ordinary columns.
    ''' </summary>
    Private Function isPrimaryKey(ByVal row As DataRow) As Boolean
        Dim output As Boolean = False

        If CStr(row("pk")).Trim().Equals("1") Then
            output = True
        End If


        Return output
    End Function

End Class
