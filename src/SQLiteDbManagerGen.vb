''' <summary>
''' Generates the Java source of an Android DbManager class, writes it to DbManager.java under the
''' configured output path and returns the same text. CreateDbManagerClass stores the table list in
''' a shared field and calls GenDbManagerClass. That method emits a DbManager singleton configured
''' through setConfig and a nested SQLiteOpenHelper subclass whose onCreate and onUpgrade loop over
''' that list. The generated code reads DATABASE_NAME, DATABASE_VERSION and each Table_ class's
''' CREATE_TABLE and DROP_TABLE from the DbSchema class written by SQLiteDBSchemaGen. Both
''' generators therefore need the same tables and package name.
''' </summary>
Public Class SQLiteDbManagerGen

    Private Shared TAB1 As String = Space(4)
    Private Shared TAB2 As String = Space(8)
    Private Shared TAB3 As String = Space(12)
    Private Shared TAB4 As String = Space(16)

    Private Shared LINE1 As String = vbCrLf
    Private Shared LINE2 As String = vbCrLf & vbCrLf

    ''' <summary>
    ''' This field is shared by all calls, so each CreateDbManagerClass call replaces the list used
    ''' by that generation and any later one.
    ''' </summary>
    Private Shared table_list As New List(Of String)

    Sub New()


    End Sub

    ''' <summary>
    ''' No return type is declared, so the String built by GenDbManagerClass comes back typed as
    ''' Object.
    ''' </summary>
    Shared Function CreateDbManagerClass(ByVal _table_list As List(Of String))

        table_list = _table_list

        Return GenDbManagerClass()

    End Function


    Private Shared Function GenDbManagerClass() As String
        Dim strManager As New System.Text.StringBuilder
        Dim outPath As String = My.Settings.myOutputPath

        strManager.AppendLine("package " & My.Settings.myLastPackageName & ";")
        strManager.AppendLine()
        strManager.AppendLine("import android.content.Context;")
        strManager.AppendLine("import android.database.sqlite.SQLiteDatabase;")
        strManager.AppendLine("import android.database.sqlite.SQLiteOpenHelper;")
        strManager.AppendLine("import android.util.Log;")
        strManager.AppendLine()


        strManager.AppendLine("public class DbManager {")
        strManager.AppendLine(TAB1 & "private static final String TAG = ""DBMANAGER"";")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "private static DbManager sInstance;")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "private static long errorId = 0;")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "private Context mCtx;")
        strManager.AppendLine(TAB1 & "private DbHelper mDbHelper;")
        strManager.AppendLine(TAB1 & "private SQLiteDatabase mDb;")
        strManager.AppendLine()
        strManager.AppendLine()
        ' The generated setConfig creates the DbManager only on its first call; later calls return
        ' the existing instance and ignore the new context.
        strManager.AppendLine(TAB1 & "public static DbManager setConfig(Context context) {")
        strManager.AppendLine(TAB2 & "if (sInstance==null){")
        strManager.AppendLine(TAB3 & "sInstance = new DbManager(context);}")
        strManager.AppendLine(TAB2 & "return sInstance;")
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine()
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "protected static DbManager getsInstance() {")
        ' Here getsInstance throws instead of creating an instance, so the generated code must
        ' call setConfig before any use.
        strManager.AppendLine(TAB2 & "if (sInstance==null) throw new NullPointerException(""DbManager is null, Please set DbManger.setConfig(this) in your activity before using the DAO objects."");")
        strManager.AppendLine(TAB2 & "return sInstance;")
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine()
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "private DbManager(Context ctx) {")
        strManager.AppendLine(TAB2 & "this.mCtx = ctx;")
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "protected DbManager() {}")
        strManager.AppendLine()
        ' Both open and getDatabase build a new DbHelper through its private constructor rather
        ' than getInstance, then take a writable database from it.
        strManager.AppendLine(TAB1 & "public DbManager open() {")
        strManager.AppendLine(TAB2 & "mDbHelper = new DbHelper(this);")
        strManager.AppendLine(TAB2 & "mDb = mDbHelper.getWritableDatabase();")
        strManager.AppendLine(TAB2 & "return this;")
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "public void close() {")
        strManager.AppendLine(TAB2 & "mDbHelper.close();")
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "public SQLiteDatabase getDatabase() {")
        strManager.AppendLine(TAB2 & "mDbHelper = new DbHelper(this);")
        strManager.AppendLine(TAB2 & "mDb = mDbHelper.getWritableDatabase();")
        strManager.AppendLine(TAB2 & "return mDb;")
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "private static class DbHelper extends SQLiteOpenHelper {")
        strManager.AppendLine(TAB2 & "private static DbHelper sInstance;" & vbCrLf)
        strManager.AppendLine(TAB2 & "private static final String LOG_TAG = ""DbHelper"";")
        strManager.AppendLine(TAB2 & "private DbManager mDbManager;")
        strManager.AppendLine()
        strManager.AppendLine(TAB2 & "public static DbHelper getInstance(DbManager manager) {")
        strManager.AppendLine(TAB3 & "if (sInstance == null) {")
        strManager.AppendLine(TAB4 & "sInstance = new DbHelper(manager);")
        strManager.AppendLine(TAB3 & "}")
        strManager.AppendLine(TAB3 & "return sInstance;")
        strManager.AppendLine(TAB2 & "}" & vbCrLf)
        strManager.AppendLine()
        strManager.AppendLine(TAB2 & "private DbHelper(DbManager dbmanger) {")
        ' The helper takes its name and version from DbSchema, so raising DATABASE_VERSION there
        ' makes SQLiteOpenHelper run onUpgrade on existing databases.
        strManager.AppendLine(TAB3 & "super(dbmanger.mCtx, DbSchema.DATABASE_NAME, null, DbSchema.DATABASE_VERSION);")
        strManager.AppendLine(TAB3 & "mDbManager = dbmanger;")
        strManager.AppendLine(TAB2 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB2 & "@Override")
        strManager.AppendLine(TAB2 & "public void onCreate(SQLiteDatabase db) {")
        ' CREATE TABLE statements run in table_list order. The Table_ names are built with the
        ' same Utils.ToTitleCase call as in SQLiteDBSchemaGen, so they resolve.
        For Each mTable In table_list
            strManager.AppendFormat(TAB3 & "db.execSQL(DbSchema.Table_{0}.CREATE_TABLE);" & vbCrLf, Utils.ToTitleCase(mTable))
        Next
        strManager.AppendLine(TAB2 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB2 & "@Override")
        strManager.AppendLine(TAB2 & "public void onUpgrade(SQLiteDatabase db, int oldVersion, int newVersion) {")
        ' An upgrade drops every listed table and then recreates them all through onCreate, so
        ' existing rows are discarded.
        For Each mTable In table_list
            strManager.AppendFormat(TAB3 & "db.execSQL(DbSchema.Table_{0}.DROP_TABLE);" & vbCrLf, Utils.ToTitleCase(mTable))
        Next
        strManager.AppendLine(TAB3 & "this.onCreate(db);")
        strManager.AppendLine(TAB2 & "}")
        strManager.AppendLine()
        strManager.AppendLine(TAB1 & "}")
        strManager.AppendLine("}")

        Try
            ' outPath is joined to the file name directly. If the write fails, the message is
            ' shown and the generated text is still returned.
            Utils.WriteClassToDisk(String.Format("{0}DbManager.java", outPath), strManager.ToString())

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return strManager.ToString()

    End Function

End Class
