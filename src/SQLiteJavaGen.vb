' Generates Android Java source from SQLite table descriptions. For each table name it loads
' column rows (name, type, pk) through DbHelper. It then writes two files: a plain entity class,
' and a data-access class whose static methods query, insert, update and delete rows through
' SQLiteDatabase. GenClass and GenDBClass each build one file in a StringBuilder, and GenDBClass
' concatenates the output of the create* helpers, one Java method each. The two files depend on
' shared naming: the access class calls the entity's no-argument constructor and its
' get<name>/set<name> methods, and both refer to DbSchema.Table_<Title> members and a DbManager
' base class that must exist in the target project.
Imports System.Text

Public Class SQLiteJavaGen

    Dim mDBClass As New StringBuilder
    Private table_list As New List(Of String)
    ''' <summary>
    ''' Read with the keys "0" and "1": the helpers below pass integer literals, which convert to
    ''' those strings.
    ''' </summary>
    Private frmVars As New Dictionary(Of String, String)
    ''' <summary>
    ''' Indentation levels for the emitted Java, four spaces per level.
    ''' </summary>
    Private Shared TAB1 As String = Space(4)
    Private Shared TAB2 As String = Space(8)
    Private Shared TAB3 As String = Space(12)
    Private Shared TAB4 As String = Space(16)

    ''' <summary>
    ''' LINE1 breaks long generated query calls so each argument sits on its own line.
    ''' </summary>
    Private Shared LINE1 As String = vbCrLf
    Private Shared LINE2 As String = vbCrLf & vbCrLf


    ''' <summary>
    ''' Replaces the default empty collections with the caller's own instances, which are read each
    ''' time a file is generated.
    ''' </summary>
    Public Sub New(_table_list As List(Of String), _frmVars As Dictionary(Of String, String))
        table_list = _table_list
        frmVars = _frmVars
    End Sub

    ''' <summary>
    ''' A missing key yields an empty string instead of throwing; getPrefix and getPostFix rely on
    ''' this to treat unset values as empty.
    ''' </summary>
    Private Function getFormVar(mValue As String) As String
        Dim value As String = ""
        If frmVars.ContainsKey(mValue) Then
            value = frmVars(mValue)
        End If
        Return value
    End Function

    ''' <summary>
    ''' Picks the access-class suffix: "DS" only when both values "0" and "1" are empty. Otherwise
    ''' value "1" is used as is, so value "0" of "Tbl" with an empty value "1" gives no suffix at
    ''' all.
    ''' </summary>
    Private Function getPostFix() As String
        Dim value As String = "DS"
        If Not (String.IsNullOrEmpty(getFormVar(0)) And String.IsNullOrEmpty(getFormVar(1))) Then
            value = getFormVar(1)
        End If
        Return value
    End Function

    Private Function getPrefix() As String
        Return getFormVar(0)
    End Function


    ''' <summary>
    ''' Writes two files per table and returns the text of the last access class, or an empty string
    ''' when the table list is empty. The output path setting is joined to the file name with no
    ''' separator, so it must end with one. Example: with an empty prefix and the default suffix,
    ''' table t writes &lt;Title&gt;.java and &lt;Title&gt;DS.java, where &lt;Title&gt; is
    ''' Utils.ToTitleCase(t).
    ''' </summary>
    Public Function create_table_entity() As String

        Dim mOutputPath As String = My.Settings.myOutputPath
        Dim dtCols As New DataTable
        Dim fileText As String = String.Empty

        For Each tbl In table_list

            mDBClass = New StringBuilder
            ' Both generators receive the same column table, so the entity and the access class
            ' agree on column names and order.
            dtCols = DbHelper.load_all_columns(tbl)

            fileText = GenClass(tbl, dtCols)
            Utils.WriteClassToDisk(mOutputPath & Utils.ToTitleCase(tbl) & ".java", fileText)

            fileText = GenDBClass(tbl, dtCols)
            Utils.WriteClassToDisk(String.Format("{0}{1}{2}{3}.java", mOutputPath, getPrefix(), Utils.ToTitleCase(tbl), getPostFix()), fileText)

        Next

        Return fileText
    End Function

    ''' <summary>
    ''' Emits the entity class. The column name is used verbatim in field names (m&lt;name&gt;) and
    ''' accessor names (get&lt;name&gt;/set&lt;name&gt;), and the access class generated later calls
    ''' exactly those names.
    ''' </summary>
    Private Function GenClass(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        Dim varNames As String = ""
        Dim params As String = ""

        For Each dr In dtCols.Rows
            varNames = varNames & dr("name") & ", "
        Next
        ' Drops the trailing ", ". Mid is 1-based, so taking LastIndexOf(",") characters keeps
        ' everything before the last comma. With no columns, LastIndexOf returns -1 and Mid throws
        ' here, before either file for this table is written.
        varNames = Mid(varNames, 1, varNames.LastIndexOf(","))

        For Each dr In dtCols.Rows
            params = params & DataMapping.data_type(dr("type")) & " " & dr("name") & ", "
        Next
        ' Example: "int id, String title, " has its last comma at index 20, and Mid(params, 1, 20)
        ' gives "int id, String title".
        params = Mid(params, 1, params.LastIndexOf(","))

        sb.AppendLine("package " & My.Settings.myLastPackageName & ";")
        sb.AppendLine()

        sb.AppendLine("import android.os.Bundle;")
        sb.AppendLine("import java.util.Date;")
        sb.AppendLine()
        sb.AppendLine("public class " & Utils.ToTitleCase(tname) & " {")
        sb.AppendLine()

        For Each dr In dtCols.Rows
            ' Constant names are upper-cased, but their values keep the column's original
            ' spelling; that spelling is the key used in the Bundle.
            sb.AppendLine(TAB1 & "public static final String COL_" & dr("name").ToUpper & " = " & Chr(34) & dr("name") & Chr(34) & ";")
        Next
        sb.AppendLine()

        For Each dr In dtCols.Rows
            sb.AppendLine(TAB1 & "private " & DataMapping.data_type(dr("type")) & " m" & dr("name") & ";")
        Next
        sb.AppendLine()
        sb.AppendLine(TAB1 & "public " & Utils.ToTitleCase(tname) & "() {")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()

        ' Parameters follow column order, so callers of the generated all-arguments constructor
        ' must pass values in the table's column order.
        sb.AppendLine(TAB1 & "public " & Utils.ToTitleCase(tname) & "(" & params & ") {")
        For Each dr In dtCols.Rows
            sb.AppendLine(TAB2 & "this.m" & dr("name") & " = " & dr("name") & ";")
        Next
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()

        'Getter , Setters
        For Each dr In dtCols.Rows
            '         Getter
            sb.AppendLine(TAB1 & "public " & DataMapping.data_type(dr("type")) & " get" & dr("name") & "() {")
            sb.AppendLine(TAB2 & "return m" & dr("name") & ";")
            sb.AppendLine(TAB1 & "}")
            sb.AppendLine()
            '         Setter
            sb.AppendLine(TAB1 & "public void set" & dr("name") & "(" & DataMapping.data_type(dr("type")) & " " & dr("name") & ") {")
            sb.AppendLine(TAB2 & "this.m" & dr("name") & " = " & dr("name") & ";")
            sb.AppendLine(TAB1 & "}")
            sb.AppendLine()
        Next
        sb.AppendLine()

        sb.AppendLine(TAB1 & "public Bundle toBundle() { ")
        sb.AppendLine(TAB2 & "Bundle b = new Bundle();")
        For Each dr In dtCols.Rows
            ' DataMapping.bundle_data_type picks the Bundle put method per column type. The same
            ' name, title-cased, later selects both the Bundle getter and the Cursor getter, so it
            ' must name a method on all three.
            sb.AppendLine(TAB2 & "b.put" & DataMapping.bundle_data_type(dr("type")) & "(COL_" & dr("name").ToUpper & ", this.m" & dr("name") & ");")
        Next
        sb.AppendLine(TAB2 & "return b;")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()


        sb.AppendLine(TAB1 & "public " & Utils.ToTitleCase(tname) & "(Bundle b) {")
        ' With a null Bundle the generated constructor leaves every field at its Java default.
        sb.AppendLine(TAB2 & "if (b != null) {")
        For Each dr In dtCols.Rows
            ' Title-casing is applied to the type name and the "(COL_" text together, so the
            ' constant part also passes through Utils.ToTitleCase.
            sb.AppendLine(TAB3 & "this.m" & dr("name") & " = b.get" & Utils.ToTitleCase(DataMapping.bundle_data_type(dr("type")) & "(COL_" & dr("name").ToUpper) & ");")
        Next
        sb.AppendLine(TAB2 & "}")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()

        sb.AppendLine(TAB1 & "@Override")
        sb.AppendLine(TAB1 & "public String toString() {")
        sb.AppendLine(TAB2 & "return " & Chr(34) & Utils.ToTitleCase(tname) & "{" & Chr(34) & " +")
        Dim isFirst As Boolean = True
        Dim strTemp As String = ""
        ' Only the first column omits the leading comma, and String columns are wrapped in single
        ' quotes. Example for id (int) then title (String): " mid=" + mid + followed by ",
        ' mtitle='" + mtitle + '\'' + , closed by '}'; on the next line.
        For Each dr In dtCols.Rows
            Dim currCol As String = dr("name")
            If (DataMapping.data_type(dr("type")) = "String") Then
                strTemp = $"""{If(isFirst, "", ",")} m{currCol}='"" + m{currCol} + '\'' +"
            Else
                strTemp = $"""{If(isFirst, "", ",")} m{currCol}="" + m{currCol} +"
            End If
            isFirst = False
            sb.AppendLine(TAB3 & strTemp)
        Next
        sb.AppendLine(TAB3 & "'}';")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()


        sb.AppendLine()
        sb.Append("}" & vbCrLf)

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Emits the access class, named prefix + title + postfix and extending DbManager.
    ''' database_open refreshes the static database field from DbManager.getsInstance(). Each
    ''' generated query, insert, update and delete method brackets its work between database_open
    ''' and database_close.
    ''' </summary>
    Private Function GenDBClass(tname As String, dtCols As DataTable) As String

        Dim sb As New StringBuilder
        sb.AppendLine("package " & My.Settings.myLastPackageName & ";")
        sb.AppendLine()

        sb.AppendLine("import java.util.ArrayList;")
        sb.AppendLine("import android.content.ContentValues;")
        sb.AppendLine("import android.database.Cursor;")
        sb.AppendLine("import android.database.SQLException;")
        sb.AppendLine("import android.database.sqlite.SQLiteDatabase;")
        sb.AppendLine("import android.text.TextUtils;")
        sb.AppendLine()
        sb.AppendLine("public class " & getPrefix() & Utils.ToTitleCase(tname) & getPostFix() & " extends DbManager {")
        sb.AppendFormat(TAB1 & "private static final String TAG = ""{0}{1}{2}"";" & vbCrLf, getPrefix(), Utils.ToTitleCase(tname), getPostFix())
        sb.AppendLine()
        sb.AppendLine(TAB1 & "protected static SQLiteDatabase database;")
        sb.AppendLine(TAB1 & "protected static DbManager mDbManager;")
        ' allColumns comes from DbSchema, so query column order follows that schema class, while
        ' cursorTo<Title> looks columns up by name through getColumnIndex.
        sb.AppendLine(TAB1 & "protected static  String[] allColumns = DbSchema.Table_" & Utils.ToTitleCase(tname) & ".allColumns;")
        sb.AppendLine()
        sb.AppendLine()
        sb.AppendLine(TAB1 & "protected " & getPrefix() & Utils.ToTitleCase(tname) & getPostFix() & "() {")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()

        sb.AppendLine(TAB1 & "protected static void database_open() throws SQLException {")
        sb.AppendLine(TAB2 & "mDbManager = DbManager.getsInstance();")
        sb.AppendLine(TAB2 & "database = mDbManager.getDatabase();")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()

        sb.AppendLine(TAB1 & "protected static void database_close() {")
        sb.AppendLine(TAB2 & "mDbManager = DbManager.getsInstance();")
        sb.AppendLine(TAB2 & "mDbManager.close();")
        sb.AppendLine(TAB1 & "}")
        sb.AppendLine()

        ' This order only sets the layout of the output file; Java does not need helpers such as
        ' cursorTo<Title> to be declared before their callers.
        sb.AppendLine(createGetRecordById(tname, dtCols))
        sb.AppendLine(createLoadAllRecords(tname))
        sb.AppendLine(createLoadAllRecords2(tname))
        sb.AppendLine(CreateInsertRecord(tname))
        sb.AppendLine(createUpdateRecord(tname, dtCols))
        sb.AppendLine(createDeleteRecord(tname, dtCols))
        sb.AppendLine(createDeleteRecord2(tname, dtCols))
        sb.AppendLine(createDeleteAllRecords(tname, dtCols))

        sb.AppendLine(createContentValue(tname, dtCols))
        sb.AppendLine(createCursorToObject(tname, dtCols))
        sb.AppendLine(TAB1 & "")

        sb.AppendLine()
        sb.AppendLine("}")
        sb.AppendLine()

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits loadRecordById. The selection uses the raw primary key column name rather than the
    ''' COL_ constant, and the parameter is declared int whatever the key's type. An empty key name
    ''' gives a parameter named plain m.
    ''' </summary>
    Private Function createGetRecordById(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        Dim mVar As String = tname.ToLower
        Dim cname As String = Utils.ToTitleCase(tname)
        Dim strPkName As String = ""
        Dim strSelection As String = ""
        Dim strSelectionArgs As String = ""

        strPkName = findTablePrimaryKey(dtCols)
        ' For key "_id" this yields "_id = ?" inside a Java string literal, padded with a space on
        ' each side as a call argument.
        strSelection = String.Format(" ""{0} = ?"" ", strPkName)
        strSelectionArgs = "new String[] { String.valueOf(m" & strPkName & ") } "

        sb.AppendLine(TAB1 & "public static " & cname & String.Format(" loadRecordById(int m{0}) ", strPkName) & " { ")
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine(TAB2 & String.Format("Cursor cursor = database.query(DbSchema.Table_{0}.TABLE_NAME,allColumns, {1}, {2}, null, null, null,null);", cname, strSelection, strSelectionArgs))
        sb.AppendLine()
        ' A key that matches no row returns null; the cursor and database are closed either way.
        sb.AppendLine(TAB2 & String.Format("{0} {1} = null;", cname, mVar))
        sb.AppendLine(TAB2 & "if (cursor != null && cursor.moveToFirst())")
        sb.AppendLine(TAB3 & String.Format("{0} = cursorTo{1}(cursor);", mVar, cname))
        sb.AppendLine()

        sb.AppendLine(TAB2 & "cursor.close();")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine()
        sb.AppendLine(TAB2 & String.Format("return {0};", mVar))
        sb.AppendLine(TAB1 & "}")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits insertRecord, which converts the entity through get&lt;Title&gt;Values and returns the
    ''' row id from SQLiteDatabase.insert, or -1 when the insert fails.
    ''' </summary>
    Private Function CreateInsertRecord(tname As String) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & "public static long insertRecord(" & Utils.ToTitleCase(tname) & " " & tname.ToLower & ") {")
        sb.AppendLine(TAB2 & "ContentValues values = new ContentValues();")
        sb.AppendLine(TAB2 & "values = get" & Utils.ToTitleCase(tname) & "Values(" & tname.ToLower & ");")
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine(TAB2 & "long insertId = database.insert(DbSchema.Table_" & Utils.ToTitleCase(tname) & ".TABLE_NAME , null, values);")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return insertId;")
        sb.AppendLine(TAB1 & "}")

        Return sb.ToString
    End Function


    ''' <summary>
    ''' Emits the unfiltered loadAllRecords. The moveToFirst/isAfterLast loop gives an empty list
    ''' for an empty table, since an empty cursor reports isAfterLast as true.
    ''' </summary>
    Private Function createLoadAllRecords(tname As String) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & "public static ArrayList<" & Utils.ToTitleCase(tname) & "> loadAllRecords() {")
        sb.AppendLine(TAB2 & String.Format("ArrayList<{0}> {1}List = new ArrayList<{0}>();", Utils.ToTitleCase(tname), tname.ToLower))
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine()
        ' The five trailing nulls are selection, selectionArgs, groupBy, having and orderBy, each
        ' emitted on its own TAB4-indented line.
        sb.AppendLine(TAB2 & String.Format("Cursor cursor = database.query({1}{2}DbSchema.Table_{0}.TABLE_NAME,{1}{2}allColumns,{1}{2}null,{1}{2}null,{1}{2}null,{1}{2}null,{1}{2}null);", Utils.ToTitleCase(tname), LINE1, TAB4))
        sb.AppendLine()
        sb.AppendLine(TAB2 & "cursor.moveToFirst();")
        sb.AppendLine(TAB2 & "while (!cursor.isAfterLast()) {")
        sb.AppendLine(TAB3 & String.Format("{0} {1} = cursorTo{0}(cursor);", Utils.ToTitleCase(tname), tname.ToLower()))
        sb.AppendLine(TAB3 & String.Format("{0}List.add({0});", tname.ToLower()))
        sb.AppendLine(TAB3 & "cursor.moveToNext();")
        sb.AppendLine(TAB2 & "}")
        sb.AppendLine(TAB2 & "cursor.close();")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return " & tname.ToLower & "List;")
        sb.AppendLine(TAB1 & "}")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits the filtered overload of loadAllRecords. tname is title-cased once here, so the
    ''' ToTitleCase calls below receive an already title-cased name.
    ''' </summary>
    Private Function createLoadAllRecords2(tname As String) As String
        Dim sb As New StringBuilder
        tname = Utils.ToTitleCase(tname)
        sb.AppendLine(TAB1 & String.Format("// Please always use the typed column names (Table_{0}) when passing arguments.", tname))
        sb.AppendLine(TAB1 & String.Format("// Example: Table_{0}.Column_Name", tname))
        sb.AppendLine(TAB1 & "public static ArrayList<" & tname & "> loadAllRecords(String selection, String[] selectionArgs, String groupBy, String having, String orderBy) {")
        sb.AppendLine(TAB2 & String.Format("ArrayList<{0}> {1}List = new ArrayList<{0}>();", Utils.ToTitleCase(tname), tname.ToLower))
        sb.AppendLine(TAB2 & "database_open();")

        sb.AppendLine()
        ' An empty selection clears selectionArgs as well, so arguments are never passed without a
        ' selection to bind them to.
        sb.AppendLine(TAB2 & "if(TextUtils.isEmpty(selection)){")
        sb.AppendLine(TAB3 & "selection = null;")
        sb.AppendLine(TAB3 & "selectionArgs = null;")
        sb.AppendLine(TAB2 & "}")

        sb.AppendLine()
        ' The emitted ternaries pass each argument through unchanged, so null groupBy, having or
        ' orderBy simply omit those clauses.
        sb.AppendLine(TAB2 & String.Format("Cursor cursor = database.query({1}{2}DbSchema.Table_{0}.TABLE_NAME,{1}{2}allColumns,{1}{2}selection==null ? null : selection,{1}{2}selectionArgs==null ? null : selectionArgs,{1}{2}groupBy==null ? null : groupBy,{1}{2}having==null ? null : having,{1}{2}orderBy==null ? null : orderBy);", Utils.ToTitleCase(tname), LINE1, TAB4))
        sb.AppendLine()

        sb.AppendLine(TAB2 & "cursor.moveToFirst();")
        sb.AppendLine(TAB2 & "while (!cursor.isAfterLast()) {")
        sb.AppendLine(TAB3 & String.Format("{0} {1} = cursorTo{0}(cursor);", Utils.ToTitleCase(tname), tname.ToLower()))
        sb.AppendLine(TAB3 & String.Format("{0}List.add({0});", tname.ToLower()))
        sb.AppendLine(TAB3 & "cursor.moveToNext();")
        sb.AppendLine(TAB2 & "}")
        sb.AppendLine(TAB2 & "cursor.close();")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return " & tname.ToLower & "List;")
        sb.AppendLine(TAB1 & "}")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits get&lt;Title&gt;Values, shared by insertRecord and updateRecord. Every column, primary
    ''' key included, is put under its DbSchema COL_ key with the value from the entity's
    ''' get&lt;name&gt;() getter.
    ''' </summary>
    Private Function createContentValue(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & "protected static ContentValues get" & Utils.ToTitleCase(tname) & "Values(" & Utils.ToTitleCase(tname) & " " & tname.ToLower & ") {")
        sb.AppendLine(TAB2 & "ContentValues values = new ContentValues();")
        sb.AppendLine()
        For Each dr In dtCols.Rows
            sb.AppendLine(TAB2 & "values.put(DbSchema.Table_" & Utils.ToTitleCase(tname) & ".COL_" & dr("name").ToUpper & ", " & tname.ToLower & ".get" & dr("name") & "());")
        Next
        sb.AppendLine()
        sb.AppendLine(TAB2 & "return values;")
        sb.AppendLine(TAB1 & "}")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits cursorTo&lt;Title&gt;, used by loadRecordById and both loadAllRecords overloads. It
    ''' builds the entity with the no-argument constructor and fills each field through
    ''' set&lt;name&gt;, reading each value with the Cursor getter named by the title-cased bundle
    ''' type at that column's index.
    ''' </summary>
    Private Function createCursorToObject(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & String.Format("protected static {0} cursorTo{0}(Cursor cursor) ", Utils.ToTitleCase(tname)) & " {")
        sb.AppendLine(TAB2 & String.Format("{0} {1} = new {0}();", Utils.ToTitleCase(tname), tname.ToLower))
        sb.AppendLine()
        For Each dr In dtCols.Rows
            sb.AppendLine(TAB2 & tname.ToLower & ".set" & dr("name") & "(cursor.get" & Utils.ToTitleCase(DataMapping.bundle_data_type(dr("type"))) & String.Format("(cursor.getColumnIndex(DbSchema.Table_{0}.COL_{1})));", Utils.ToTitleCase(tname), dr("name").ToUpper))
        Next
        sb.AppendLine()
        sb.AppendLine(TAB2 & "return " & tname.ToLower & ";")
        sb.AppendLine(TAB1 & "}")

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits updateRecord: all columns are rewritten from the entity, matched on the key's DbSchema
    ''' COL_ constant with one bound argument. The returned updatedId holds SQLiteDatabase.update's
    ''' count of affected rows.
    ''' </summary>
    Private Function createUpdateRecord(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & String.Format("public static int updateRecord({0} {1})", Utils.ToTitleCase(tname), tname.ToLower) & " { ")
        sb.AppendLine(TAB2 & "ContentValues values = new ContentValues();")
        sb.AppendLine(TAB2 & "values = get" & Utils.ToTitleCase(tname) & "Values(" & tname.ToLower & ");")
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine(TAB2 & "String[] where = new String[] { String.valueOf(" & tname.ToLower & ".get" & findTablePrimaryKey(dtCols) & "()) }; ")
        sb.AppendLine(TAB2 & "int updatedId = database.update(DbSchema.Table_" & Utils.ToTitleCase(tname) & ".TABLE_NAME , values, DbSchema.Table_" & Utils.ToTitleCase(tname) & ".COL_" & findTablePrimaryKey(dtCols).ToUpper & " + "" = ? "",where );")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return updatedId;")
        sb.AppendLine(TAB1 & "}")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits deleteRecord for an entity; the key value comes from its get&lt;pk&gt;() getter and is
    ''' converted with String.valueOf for binding.
    ''' </summary>
    Private Function createDeleteRecord(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & String.Format("public static int deleteRecord({0} {1})", Utils.ToTitleCase(tname), tname.ToLower) & " { ")
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine(TAB2 & "String[] where = new String[] { String.valueOf(" & tname.ToLower & ".get" & findTablePrimaryKey(dtCols) & "()) }; ")
        sb.AppendLine(TAB2 & "int deletedCount = database.delete(DbSchema.Table_" & Utils.ToTitleCase(tname) & ".TABLE_NAME , DbSchema.Table_" & Utils.ToTitleCase(tname) & ".COL_" & findTablePrimaryKey(dtCols).ToUpper & " + "" = ? "",where );")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return deletedCount;")
        sb.AppendLine(TAB1 & "}")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits the deleteRecord(String) overload, which binds the caller's id string directly against
    ''' the same key column; both overloads return delete's count of removed rows.
    ''' </summary>
    Private Function createDeleteRecord2(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & "public static int deleteRecord(String id) {")
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine(TAB2 & "String[] where = new String[] { id }; ")
        sb.AppendLine(TAB2 & "int deletedCount = database.delete(DbSchema.Table_" & Utils.ToTitleCase(tname) & ".TABLE_NAME , DbSchema.Table_" & Utils.ToTitleCase(tname) & ".COL_" & findTablePrimaryKey(dtCols).ToUpper & " + "" = ? "",where );")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return deletedCount;")
        sb.AppendLine(TAB1 & "}")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Emits deleteAllRecords; a null where clause and null arguments make the delete apply to
    ''' every row in the table.
    ''' </summary>
    Private Function createDeleteAllRecords(tname As String, dtCols As DataTable) As String
        Dim sb As New StringBuilder
        sb.AppendLine(TAB1 & "public static int deleteAllRecords() {")
        sb.AppendLine(TAB2 & "database_open();")
        sb.AppendLine(TAB2 & "int deletedCount = database.delete(DbSchema.Table_" & Utils.ToTitleCase(tname) & ".TABLE_NAME , null, null );")
        sb.AppendLine(TAB2 & "database_close();")
        sb.AppendLine(TAB2 & "return deletedCount;")
        sb.AppendLine(TAB1 & "}")
        Return sb.ToString
    End Function


    ''' <summary>
    ''' Returns the first column whose pk value trims to "1". Failing that, it returns a column
    ''' named _id in any letter case with pk "0", or else an empty string. Example: (_id pk 0, title
    ''' pk 0) gives "_id", and (code pk 1, _id pk 0) gives "code".
    ''' </summary>
    Private Function findTablePrimaryKey(dtCols As DataTable) As String
        Dim result As String = ""
        For Each dr In dtCols.Rows
            ' CStr and Trim let the test accept a pk stored as a number or as a padded string.
            If CStr(dr("pk")).Trim.Equals("1") Then
                result = dr("name").Trim
                Exit For
            End If
        Next

        If String.IsNullOrEmpty(result) Then
            For Each dr In dtCols.Rows
                If CStr(dr("name").ToUpper) = "_ID" And dr("pk") = "0" Then
                    result = dr("name").Trim
                End If
            Next
        End If
        Return result
    End Function

End Class
