Imports System.Data.SQLite

''' <summary>
''' The data access and the rules that the generators rest on, against real SQLite files.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' Points the program at a new database made of the statements and at a new output folder,
    ''' which it returns.
    ''' </summary>
    Private Shared Function UseDatabase(ParamArray statements As String()) As String
        ' The returned manager is discarded. The call is made to point the program's SQLite
        ' manager at the new file, which the generators called later then read.
        SQLiteDbManager.getInstance(MakeDatabase(statements))
        Dim folder = NewFolder()
        ' Stored with a trailing backslash, the form the panel uses for output paths.
        My.Settings.myOutputPath = folder & "\"
        Return folder
    End Function

    <Fact>
    Public Sub SQLiteDbManager_writes_and_reads_a_database_file()
        Dim manager = SQLiteDbManager.getInstance(MakeDatabase("CREATE TABLE item (id INTEGER PRIMARY KEY AUTOINCREMENT, name TEXT, price REAL)"))
        ' ExecuteStatement returns the affected row count as a Long, whereas InsertRecord at 382
        ' returns an Integer.
        Assert.Equal(1L, manager.ExecuteStatement("INSERT INTO item (name, price) VALUES ('pen', 1.5)"))
        Assert.Equal(1, manager.InsertRecord("INSERT INTO item (name) VALUES ('ink')"))
        Dim command As New SQLiteCommand("INSERT INTO item (name) VALUES (@name)")
        command.Parameters.AddWithValue("@name", "pad")
        ' The command is created without a connection. The test expects the manager to run it on
        ' its own database.
        Assert.Equal(1, manager.InsertRecord(command))

        Assert.Equal({"pen", "ink", "pad"}, manager.getDatatable("SELECT name FROM item ORDER BY id").Rows.Cast(Of DataRow).Select(Function(r) r("name")))
        Assert.Equal(3, manager.getDataset("SELECT * FROM item", "items").Tables("items").Rows.Count)
        Assert.Equal("ink", manager.getDataRow("SELECT name FROM item WHERE id = 2")("name"))
        Using reader = manager.ExecuteDataReader("SELECT name FROM item WHERE id = 3")
            Assert.True(reader.Read())
            Assert.Equal("pad", reader.GetString(0))
        End Using
        Assert.Equal(3L, manager.ExecuteDataScalar("SELECT COUNT(*) FROM item"))
        ' The ink row was inserted without a price. Its NULL comes back as an empty string, not
        ' DBNull.
        Assert.Equal("", manager.ExecuteDataScalar("SELECT price FROM item WHERE id = 2"))
        ' getSeqKey turns the largest id, 3, into an Integer.
        Assert.Equal(3, manager.getSeqKey("SELECT MAX(id) FROM item"))
        Assert.Null(manager.getErrorMsg)
    End Sub

    <Fact>
    Public Sub SQLiteDbManager_keeps_the_failure_and_quotes_values()
        Dim manager = SQLiteDbManager.getInstance(MakeDatabase())
        ' A failing statement returns 0 instead of throwing. The error message keeps the SQLite
        ' text followed by the statement itself.
        Assert.Equal(0L, manager.ExecuteStatement("INSERT INTO missing VALUES (1)"))
        Assert.Contains("no such table: missing", manager.getErrorMsg)
        Assert.EndsWith("INSERT INTO missing VALUES (1)", manager.getErrorMsg)
        ' A query that yields no row gives Nothing, and at 407 a NULL key gives 0.
        Assert.Null(manager.getDataRow("SELECT 1 WHERE 0"))
        Assert.Equal(0, manager.getSeqKey("SELECT NULL"))

        ' PrepareStr trims the value, doubles each quote and wraps the result in quotes, so a
        ' blank value becomes two quotes.
        Assert.Equal("'O''Neil'", SQLiteDbManager.PrepareStr("  O'Neil "))
        Assert.Equal("''", SQLiteDbManager.PrepareStr("   "))
        Assert.Equal("O''Neil", SQLiteDbManager.ReplaceEscapeChars("O'Neil"))
        Assert.Equal("none", SQLiteDbManager.FixDBNull(DBNull.Value, "none"))
        Assert.Equal("", SQLiteDbManager.FixDBNull(DBNull.Value))
        Assert.Equal("5", SQLiteDbManager.FixDBNull(5))
    End Sub

    <Fact>
    Public Sub Column_types_map_to_Java_and_Bundle_types()
        Assert.Equal("int", DataMapping.data_type("int(4)"))
        ' The same type with a space before the size maps to String, the result that unknown and
        ' empty types also get.
        Assert.Equal("String", DataMapping.data_type("int (4)"))
        Assert.Equal("Integer", DataMapping.data_type("integer"))
        Assert.Equal("Double", DataMapping.data_type("NUMERIC(10,2)"))
        Assert.Equal("Byte[]", DataMapping.data_type("blob"))
        Assert.Equal("String", DataMapping.data_type("money"))
        Assert.Equal("String", DataMapping.data_type(""))

        ' The Bundle types differ from the Java ones: bigint(20) and INT both give Int. The cases
        ' mix upper and lower spellings.
        Assert.Equal("Int", DataMapping.bundle_data_type("bigint(20)"))
        Assert.Equal("Int", DataMapping.bundle_data_type("INT"))
        Assert.Equal("Blob", DataMapping.bundle_data_type("BLOB"))
        Assert.Equal("Boolean", DataMapping.bundle_data_type("bool"))
        Assert.Equal("String", DataMapping.bundle_data_type("money"))
    End Sub

    <Fact>
    Public Sub Columns_get_an_added_key_only_where_the_table_has_none()
        ' Table a has a column named ID and b one named _id; c declares a key on code. Only d has
        ' none of these, so only d gets an added key.
        UseDatabase("CREATE TABLE a (ID INTEGER, x TEXT)", "CREATE TABLE b (_id INTEGER, x TEXT)",
                    "CREATE TABLE c (x TEXT, code TEXT PRIMARY KEY)", "CREATE TABLE d (x TEXT, y INT)")
        For Each kept In {"a", "b", "c"}
            Assert.Equal(2, DbHelper.load_all_columns(kept).Rows.Count)
        Next
        Dim added = DbHelper.load_all_columns("d").Rows.Cast(Of DataRow).Select(Function(r) $"{r("cid")} {r("name")} {r("type")} {r("pk")}")
        ' The added _ID takes cid 0 and pk 1. The original columns move up by one, so x goes from
        ' 0 to 1 and y from 1 to 2.
        Assert.Equal({"0 _ID INTEGER 1", "1 x TEXT 0", "2 y INT 0"}, added)
    End Sub

    <Fact>
    Public Sub Data_source_classes_are_named_and_keyed()
        Dim folder = UseDatabase("CREATE TABLE item (_id INTEGER, name TEXT)", "CREATE TABLE tag (label TEXT, code TEXT PRIMARY KEY)")
        ' Key "0" holds the class prefix and key "1" the postfix. The returned text is expected to
        ' hold the data source class of tag, the last table listed.
        Dim generate = Function(prefix As String, postfix As String) New SQLiteJavaGen(New List(Of String) From {"item", "tag"}, New Dictionary(Of String, String) From {{"0", prefix}, {"1", postfix}}).create_table_entity()

        Assert.Contains("public class TagDS extends DbManager {", generate("", ""))
        ' A prefix without a postfix gives MyTag, with no DS ending.
        Assert.Contains("public class MyTag extends DbManager {", generate("My", ""))
        Dim tag = generate("", "Dao")
        Assert.Contains("public class TagDao extends DbManager {", tag)
        ' The parameter name is m followed by the key column's name: code gives mcode, and _id
        ' gives m_id at 455.
        Assert.Contains("loadRecordById(int mcode)", tag)
        Assert.Contains("loadRecordById(int m_id)", File.ReadAllText(Path.Combine(folder, "ItemDao.java")))
        Assert.True(File.Exists(Path.Combine(folder, "MyItem.java")))
        Assert.True(File.Exists(Path.Combine(folder, "Item.java")))
    End Sub

    <Fact>
    Public Sub Schema_creates_tables_with_keys_nulls_and_defaults()
        Dim folder = UseDatabase("CREATE TABLE a (id INTEGER PRIMARY KEY, qty INT NOT NULL DEFAULT 0)",
                                 "CREATE TABLE b (code TEXT PRIMARY KEY, note TEXT)", "CREATE TABLE c (n LONG PRIMARY KEY)")
        ' Keys "2" and "3" are the values of enuFormVar.DB_Name and DB_Version, under which the
        ' database name and version are passed.
        Dim schema = New SQLiteDBSchemaGen(New List(Of String) From {"a", "b", "c"}, New Dictionary(Of String, String) From {{"2", "shop.db"}, {"3", "4"}}).createDBSchemaClass()

        ' The returned text must equal the DbSchema.java file written to the output folder.
        Assert.Equal(schema, File.ReadAllText(Path.Combine(folder, "DbSchema.java")))
        Assert.Contains("DATABASE_NAME = ""shop.db"";", schema)
        Assert.Contains("DATABASE_VERSION = 4;", schema)
        ' An INTEGER key gets NOT NULL PRIMARY KEY AUTOINCREMENT, whereas the TEXT key at 471 gets
        ' no AUTOINCREMENT. Each table's last column closes the statement with );.
        Assert.Contains("COL_ID + "" INTEGER NOT NULL PRIMARY KEY AUTOINCREMENT,  "" +", schema)
        Assert.Contains("COL_QTY + "" INT NOT NULL DEFAULT 0 );"";", schema)
        Assert.Contains("COL_CODE + "" TEXT NOT NULL PRIMARY KEY ,"" +", schema)
        Assert.Contains("COL_NOTE + "" TEXT );"";", schema)
        ' A LONG key is expected to get AUTOINCREMENT as well.
        Assert.Contains("COL_N + "" LONG NOT NULL PRIMARY KEY AUTOINCREMENT );"";", schema)
    End Sub
End Class
