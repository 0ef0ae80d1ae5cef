' Drives a code generator from a SQLite file. On load it restores the last SQLite path, package
' name, output folder, class prefix and postfix, and database name from application settings.
' Start opens the database through SQLiteDbManager, lists its tables and shows the selected
' table's column metadata in the grid. Generate empties the output folder and passes the checked
' table names and a settings dictionary to the entity, schema and optional manager generators. It
' then lists the resulting .java files for viewing. Settings are written back on start, on folder
' selection and on every tab change.
Imports System.IO

Public Class ucSQLiteAndroid
    ''' <summary>
    ''' Shared by every instance of the control; load_columns overwrites it with the selected
    ''' table's name each time the list selection changes.
    ''' </summary>
    Public Shared tblName As String = ""
    ''' <summary>
    ''' Empty until a file is picked or Start copies the path from the label.
    ''' </summary>
    Public mDatabase_path As String = String.Empty
    Public mLang As String = "VB"
    Dim curRow As Integer = -1

    Private Sub ucSQLiteAndroid_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_sqlite_path.Text = My.Settings.myLastSQLiteFile
        txt_package_name.Text = My.Settings.myLastPackageName
        txt_output_path.Text = My.Settings.myOutputPath
        txt_dbClass_postfix.Text = My.Settings.myLast_Class_postfix
        txt_dbClass_prefix.Text = My.Settings.myLast_Class_pretfix
        txt_db_name.Text = My.Settings.myLast_DbName

        ' A remembered path with no remembered database name gets the file name as its name, so
        ' "C:\data\shop.db" yields "shop.db".
        If Not String.IsNullOrEmpty(lbl_sqlite_path.Text.Trim()) Then
            If String.IsNullOrEmpty(txt_db_name.Text.Trim()) Then
                txt_db_name.Text = Path.GetFileName(lbl_sqlite_path.Text.Trim())
            End If
        End If

        ' load_columns writes cells by index 0 to 5, so the order of the Columns.Add calls below
        ' fixes which value lands in which column.
        setup_dgv_columns()
    End Sub

    Private Sub setup_dgv_columns()
        With dgv_columns
            ' Rows are added by hand in load_columns rather than bound, so automatic columns would
            ' only duplicate the six defined here.
            .AutoGenerateColumns = False
            .RowHeadersVisible = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            .ReadOnly = True
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Font = New Font("Tahoma", 10)

            .Columns.Add("cid", "No.")
            .Columns.Add("name", "Name")
            .Columns.Add("type", "Type")
            .Columns.Add("notnull", "Null")
            .Columns.Add("dflt_value", "Default Value")
            .Columns.Add("pk", "Primary Key")

            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable

            'adjust column width
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoResizeColumns()

            .AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
            With .ColumnHeadersDefaultCellStyle
                .BackColor = Color.Yellow
                .ForeColor = Color.Blue
                .Font = New Font("Tahoma", 10, FontStyle.Bold)
            End With

            .BackgroundColor = Color.White
        End With
    End Sub

    Private Sub LoadTables()
        ' An error text is shown, but execution still goes on to read the returned table.
        Dim dt As DataTable = DbHelper.load_all_tables()
        If Not String.IsNullOrEmpty(DbHelper.DbError) Then
            MsgBox(DbHelper.DbError)
        End If
        If (dt.Rows.Count > 0) Then
            listbox_tables.DisplayMember = "tbl_name"
            listbox_tables.ValueMember = "tbl_name"
            ' DisplayMember and ValueMember are set before DataSource so items bind to tbl_name
            ' from the start; load_columns then fills the grid for the current selection.
            listbox_tables.DataSource = dt
            load_columns()
        Else
            MsgBox("No tables found" & vbNewLine & vbNewLine & mDatabase_path)
        End If
    End Sub

    Private Sub load_columns()
        Dim dt As DataTable = New DataTable
        Try
            ' Clearing first keeps a table switch from appending to the previous table's rows.
            dgv_columns.Rows.Clear()
            ' SelectedValue is the tbl_name field because of the ValueMember set in LoadTables.
            tblName = CStr(listbox_tables.SelectedValue)
            dt = DbHelper.load_all_columns(tblName)

            If Not String.IsNullOrEmpty(DbHelper.DbError) Then
                MsgBox(DbHelper.DbError)
            End If

            If (dt.Rows.Count > 0) Then
                ' After the Clear above, RowCount is 0, so rows are filled from the top.
                Dim rowInd As Long = dgv_columns.RowCount
                For Each dr As DataRow In dt.Rows
                    With dgv_columns
                        ' The value passed to Rows.Add lands in the first cell and is replaced on
                        ' the next line.
                        .Rows.Add(rowInd)
                        ' cid is shown one higher, so a cid of 0 displays as 1.
                        .Rows(CInt(rowInd)).Cells(0).Value = Convert.ToInt16(dr("cid").ToString) + 1
                        .Rows(CInt(rowInd)).Cells(1).Value = dr("name").ToString
                        .Rows(CInt(rowInd)).Cells(2).Value = dr("type").ToString
                        ' A notnull of "1" means the column refuses nulls, so the "Null" column
                        ' reads "No"; any other value reads "Yes".
                        .Rows(CInt(rowInd)).Cells(3).Value = IIf(dr("notnull").ToString = "1", "No", "Yes")
                        .Rows(CInt(rowInd)).Cells(4).Value = dr("dflt_value").ToString
                        ' Any non-zero pk counts as a key column, so a second member of a
                        ' composite key (pk = 2) also reads "Yes".
                        .Rows(CInt(rowInd)).Cells(5).Value = IIf(dr("pk").ToString <> "0", "Yes", "No")
                    End With
                    rowInd = rowInd + 1
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_select_sqlite_Click(sender As Object, e As EventArgs) Handles btn_select_sqlite.Click
        Dim openFD As New OpenFileDialog
        If (openFD.ShowDialog() = DialogResult.OK) Then
            ' Picking a file replaces the database name with the file name, even if one was typed.
            mDatabase_path = openFD.FileName
            lbl_sqlite_path.Text = mDatabase_path
            txt_db_name.Text = Path.GetFileName(mDatabase_path)
        End If
    End Sub

    Private Sub btn_start_Click(sender As Object, e As EventArgs) Handles btn_start.Click
        ' The label wins over the field, so a path restored from settings works without opening
        ' the dialog.
        If Not String.IsNullOrEmpty(lbl_sqlite_path.Text.Trim()) Then
            mDatabase_path = lbl_sqlite_path.Text.Trim()
        End If

        If My.Computer.FileSystem.FileExists(mDatabase_path) Then
            ' The manager is handed the path before LoadTables queries through DbHelper.
            SQLiteDbManager.getInstance(mDatabase_path)
            LoadTables()
            Tab_Main.SelectedTab = tp_select_tables

            ' Settings are saved only after the file was found.
            save_settings()
        Else
            Utils.MessageShow("Database doesn't exist, please select valid SQLite database", "")
        End If
    End Sub

    Private Function getSQLite_FileName()
        Return lbl_sqlite_path.Text.Trim()
    End Function

    Private Sub btn_browse_path_Click(sender As Object, e As EventArgs) Handles btn_browse_path.Click
        ' The working directory with a trailing "\" is the exact string that btn_Generate refuses
        ' as an output folder.
        Dim defPath As String = Directory.GetCurrentDirectory() & "\"
        Dim selectedPath As String = Utils.SelectDirectoryPath("Select Classes Output Path", defPath)

        If Not String.IsNullOrEmpty(selectedPath) Then
            txt_output_path.Text = selectedPath
        Else
            ' A cancelled dialog falls back to the working directory.
            txt_output_path.Text = defPath
        End If

        save_settings()
    End Sub


    Public Sub save_settings(Optional xy As String = "")

        ' Copies every text box to settings; the output path reaches My.Settings only here, and
        ' generation reads only My.Settings.
        My.Settings.myLastSQLiteFile = lbl_sqlite_path.Text.Trim()
        My.Settings.myOutputPath = txt_output_path.Text.Trim()
        My.Settings.myLastSQLiteFile = lbl_sqlite_path.Text.Trim()
        My.Settings.myLastPackageName = txt_package_name.Text.Trim()
        My.Settings.myLast_Class_postfix = txt_dbClass_postfix.Text.Trim()
        My.Settings.myLast_Class_pretfix = txt_dbClass_prefix.Text.Trim()
        My.Settings.myLast_DbName = txt_db_name.Text.Trim()

        ' Persisting here lets the Load handler restore these values on the next run.
        My.Settings.Save()
    End Sub

    Private Sub chk_selectall_CheckedChanged(sender As Object, e As EventArgs) Handles chk_selectall.CheckedChanged
        If chk_selectall.Checked Then
            For i As Integer = 0 To listbox_tables.Items.Count - 1
                listbox_tables.SetItemChecked(i, True)
            Next
        Else
            For i As Integer = 0 To listbox_tables.Items.Count - 1
                listbox_tables.SetItemChecked(i, False)
            Next
        End If
    End Sub

    Private Sub listbox_tables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listbox_tables.SelectedIndexChanged
        load_columns()
    End Sub

    Private Sub LoadClassFiles()
        ' Only files directly in the folder are listed, sorted by name; the extension test is
        ' case-sensitive, so ".JAVA" is skipped.
        Dim FilesInDir = From f In New DirectoryInfo(My.Settings.myOutputPath).GetFiles()
                         Where f.Extension = ".java" OrElse f.Extension = ".java"
                         Order By f.Name
                         Select f

        lb_generatedFiles.Items.Clear()
        For Each File In FilesInDir
            lb_generatedFiles.Items.Add(File.Name)
        Next
    End Sub

    Private Sub lb_generatedFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lb_generatedFiles.SelectedIndexChanged
        Dim fPath As String = ""
        Dim curText As String = ""
        Try
            fPath = lb_generatedFiles.Text
            ' The path is joined by plain concatenation, so the stored folder must end in a
            ' separator: "C:\out\" plus "User.java".
            fPath = My.Settings.myOutputPath & fPath
            curText = File.ReadAllText(fPath)
            fctb_class.Text = curText

        Catch ex As ArgumentException
        End Try
    End Sub

    Private Sub btn_Generate_Click(sender As Object, e As EventArgs) Handles btn_Generate.Click
        Dim selected_tables As New List(Of String)
        Try
            If listbox_tables.CheckedItems.Count > 0 Then
                ' Every step below uses the saved My.Settings.myOutputPath, not txt_output_path,
                ' and refuses the working directory because all of that folder's files get
                ' deleted.
                If (Directory.GetCurrentDirectory() & "\").Equals(My.Settings.myOutputPath) Then
                    MessageBox.Show(Constants.msg_please_select_different_folder)
                    Return
                End If

                ' The confirmation is asked only when PRODUCTION is set; otherwise the deletion
                ' goes ahead without asking.
                If Constants.PRODUCTION Then
                    If MessageBox.Show(Constants.msg_delete_files_from_output_path & vbNewLine & vbNewLine & My.Settings.myOutputPath, "Delete Files", MessageBoxButtons.YesNo) = DialogResult.No Then
                        Return
                    End If
                End If

                ' Emptying the folder first means LoadClassFiles afterwards lists only this run's
                ' files.
                For Each fle In Directory.GetFiles(My.Settings.myOutputPath)
                    File.Delete(fle)
                Next

                Dim package_settings As New Dictionary(Of String, String)
                ' Prefix and postfix use the literal keys "0" and "1", while name and version use
                ' CStr of the enum members, which gives their numeric values; all four keys must
                ' differ, or Add throws.
                package_settings.Add(CStr(0), txt_dbClass_prefix.Text.Trim())
                package_settings.Add(CStr(1), txt_dbClass_postfix.Text.Trim())
                package_settings.Add(CStr(frmTableConfig.enuFormVar.DB_Name), txt_db_name.Text.Trim())
                package_settings.Add(CStr(frmTableConfig.enuFormVar.DB_Version), txt_db_version.Text.Trim())

                For Each checked_item In listbox_tables.CheckedItems
                    ' GetItemText goes through DisplayMember, giving the tbl_name of each bound
                    ' row.
                    selected_tables.Add(listbox_tables.GetItemText(checked_item))
                Next

                ' All generators receive the same table list; the manager class is created only
                ' when its box is checked.
                Dim get_entity_class As New SQLiteJavaGen(selected_tables, package_settings)
                get_entity_class.create_table_entity()

                Dim get_dbschema_class As New SQLiteDBSchemaGen(selected_tables, package_settings)
                get_dbschema_class.createDBSchemaClass()

                If chk_gen_db_manager.Checked Then
                    SQLiteDbManagerGen.CreateDbManagerClass(selected_tables)
                End If

                LoadClassFiles()

                If lb_generatedFiles.Items.Count >= 1 Then
                    ' Setting the index raises SelectedIndexChanged, which loads the first file
                    ' into the viewer.
                    lb_generatedFiles.SelectedIndex = 0
                End If
            End If

            ' These run even when no table is checked, so the tab still switches.
            fctb_class.Language = FastColoredTextBoxNS.Language.CSharp
            Tab_Main.SelectedTab = tp_generated
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btn_export_Click(sender As Object, e As EventArgs) Handles btn_export.Click
        ' Mono's shell execute gives up before it calls the desktop's opener, so under Mono the
        ' folder is handed to xdg-open directly, with the "\" that the program joins paths with
        ' turned round.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Quoting the path keeps a folder name with spaces as one argument.
            System.Diagnostics.Process.Start("xdg-open", """" & My.Settings.myOutputPath.Replace("\", "/") & """")
            Return
        End If
        ' On other platforms the folder path itself is started, letting the shell open it.
        System.Diagnostics.Process.Start(My.Settings.myOutputPath)

    End Sub

    Private Sub Tab_Main_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab_Main.SelectedIndexChanged
        ' Saving on every tab switch keeps My.Settings in step with the text boxes before Generate
        ' reads it.
        save_settings()
    End Sub

End Class
