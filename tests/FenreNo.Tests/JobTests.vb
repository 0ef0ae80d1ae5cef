''' <summary>
''' One test for each job of the program, through its windows as a user meets them.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' Persists the settings with Save so that a main form started afterwards reads them back. The
    ''' package name and the empty class prefix and postfix are fixed here, so every test starts
    ''' from the same values, whatever an earlier test typed.
    ''' </summary>
    Private Shared Sub Save(sqliteFile As String, dbName As String, Optional outputPath As String = "")
        My.Settings.myLastSQLiteFile = sqliteFile
        My.Settings.myLast_DbName = dbName
        My.Settings.myOutputPath = outputPath
        My.Settings.myLastPackageName = "com.example.app"
        My.Settings.myLast_Class_pretfix = ""
        My.Settings.myLast_Class_postfix = ""
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Starts the program on db with output as its output folder, presses START and checks every
    ''' table.
    ''' </summary>
    Private Shared Function Started(db As String, output As String) As ucSQLiteAndroid
        ' The name app.db is the file name MakeDatabase gives every database. The trailing
        ' backslash matches the form the panel itself stores for an output path.
        Save(db, "app.db", output & "\")
        Dim panel = Ui.Panel(StartMainForm())
        ' START loads the tables before chk_selectall is checked. Checking the box then marks
        ' every listed table, so the test at 229 expects two checked items.
        panel.btn_start.PerformClick()
        panel.chk_selectall.Checked = True
        Return panel
    End Function

    ''' <summary>
    ''' Joins the cell values with bars, so a row reads like 1|_ID|INTEGER|No||Yes. A missing value
    ''' becomes an empty field between two bars.
    ''' </summary>
    Private Shared Function Row(grid As DataGridView, index As Integer) As String
        Return String.Join("|", grid.Rows(index).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
    End Function

    <Fact>
    Public Sub Start_shows_the_generator_panel_filled_from_the_saved_settings()
        ' The saved database name is empty, yet the test at 133 expects shop.db, the file name of
        ' the saved path. The mixed separators in /out\ show that the output path is displayed
        ' exactly as stored.
        Save("/data/shop.db", "", "/out\")
        ' This is set after Save, so it reaches the form through the in-memory settings object
        ' only and is not persisted.
        My.Settings.myLast_Class_postfix = "Source"
        Run(Sub()
                Dim form = StartMainForm()
                ' The generator panel is expected to be the first control the main container shows
                ' at start.
                Dim panel = Assert.IsType(Of ucSQLiteAndroid)(form.main_container.Controls(0))

                Assert.Same(panel.tp_sqlite_connect, panel.Tab_Main.SelectedTab)
                Assert.Equal("/data/shop.db", panel.lbl_sqlite_path.Text)
                Assert.Equal("shop.db", panel.txt_db_name.Text)
                Assert.Equal("/out\", panel.txt_output_path.Text)
                Assert.Equal("com.example.app", panel.txt_package_name.Text)
                Assert.Equal("Source", panel.txt_dbClass_postfix.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Select_SQLite_database_shows_its_path_and_takes_its_name()
        Dim db = PersonDatabase()
        ' The saved name other.db is there to be replaced: after the file is chosen, the test
        ' expects app.db, the chosen file's name.
        Save("", "other.db")
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                ' The click opens a modal file dialog. The Dialogs timer answers it by typing the
                ' path and pressing Open, then the click returns.
                Dialogs(Sub() panel.btn_select_sqlite.PerformClick(), ChooseFile(db))

                Assert.Equal(db, panel.lbl_sqlite_path.Text)
                Assert.Equal("app.db", panel.txt_db_name.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Browse_takes_the_chosen_folder_or_else_the_working_directory()
        Dim folder = NewFolder()
        Save("", "")
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                Dialogs(Sub() panel.btn_browse_path.PerformClick(), ChooseFolder(folder))
                Assert.Equal(folder & "\", panel.txt_output_path.Text)
                ' Reload drops the in-memory values and rereads the stored ones. The assertion
                ' therefore proves that Browse saved the folder, not only that it set it.
                My.Settings.Reload()
                Assert.Equal(folder & "\", My.Settings.myOutputPath)

                ' Cancelling the folder dialog is expected to fall back to the working directory,
                ' again with a trailing backslash.
                Dialogs(Sub() panel.btn_browse_path.PerformClick(), Press("Cancel"))
                Assert.Equal(Directory.GetCurrentDirectory() & "\", panel.txt_output_path.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub START_lists_the_user_tables_and_the_first_ones_columns()
        Dim db = PersonDatabase()
        Dim text = Path.Combine(NewFolder(), "notes.db")
        ' The file exists and ends in .db, but its 200 bytes are plain text. START must therefore
        ' fail on the contents rather than on a missing file.
        File.WriteAllText(text, New String("x"c, 200))
        Save(text, "")
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                ' Both message boxes are answered with OK in turn. The refused list keeps them in
                ' order: the SQLite error first, then the No tables found message with the path.
                Dim refused = Dialogs(Sub() panel.btn_start.PerformClick(), Press("OK"))
                Assert.StartsWith("file is not a database", refused(0))
                Assert.Equal("No tables found" & vbNewLine & vbNewLine & text, refused(1))

                panel.Tab_Main.SelectedTab = panel.tp_sqlite_connect
                Dialogs(Sub() panel.btn_select_sqlite.PerformClick(), ChooseFile(db))
                Dim shown = Dialogs(Sub() panel.btn_start.PerformClick(), Press("OK"))

                ' A valid database is expected to load without any message box.
                Assert.Empty(shown)
                ' PersonDatabase also creates android_metadata, but the expected list leaves that
                ' table out.
                Assert.Equal({"person", "note"}, panel.listbox_tables.Items.Cast(Of DataRowView).Select(Function(r) r("tbl_name")))
                ' Cells(1) is the Name column. Person already has a key column, so no _ID row is
                ' added to it.
                Assert.Equal({"id", "name", "age"}, panel.dgv_columns.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
                Assert.Same(panel.tp_select_tables, panel.Tab_Main.SelectedTab)
                My.Settings.Reload()
                Assert.Equal(db, My.Settings.myLastSQLiteFile)
            End Sub)
    End Sub

    <Fact>
    Public Sub START_refuses_a_database_that_does_not_exist()
        ' The file name lies in a folder just created empty, so the path cannot exist.
        Save(Path.Combine(NewFolder(), "gone.db"), "")
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                Dim shown = Dialogs(Sub() panel.btn_start.PerformClick(), Press("OK"))

                Assert.Equal({"Database doesn't exist, please select valid SQLite database"}, shown)
                Assert.Empty(panel.listbox_tables.Items)
                Assert.Same(panel.tp_sqlite_connect, panel.Tab_Main.SelectedTab)
            End Sub)
    End Sub

    <Fact>
    Public Sub Picking_a_table_shows_its_columns_with_an_added_key()
        Dim db = PersonDatabase()
        Run(Sub()
                Dim panel = Started(db, NewFolder())
                ' Index 1 is note, which has no primary key. Its first row is therefore an added
                ' _ID key. The No. column counts from 1, whereas load_all_columns numbers cid from
                ' 0 (see the test at 442).
                panel.listbox_tables.SelectedIndex = 1

                Assert.Equal({"No.", "Name", "Type", "Null", "Default Value", "Primary Key"}, panel.dgv_columns.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                Assert.Equal(3, panel.dgv_columns.RowCount)
                Assert.Equal("1|_ID|INTEGER|No||Yes", Row(panel.dgv_columns, 0))
                Assert.Equal("3|body|TEXT|Yes||No", Row(panel.dgv_columns, 2))

                panel.listbox_tables.SelectedIndex = 0
                ' The declared type VARCHAR(50) is shown as written. NOT NULL shows as No, and the
                ' default keeps its quotes.
                Assert.Equal("2|name|VARCHAR(50)|No|'x'|No", Row(panel.dgv_columns, 1))
            End Sub)
    End Sub

    <Fact>
    Public Sub Select_all_tables_checks_and_clears_every_table()
        Dim db = PersonDatabase()
        Run(Sub()
                Dim panel = Started(db, NewFolder())
                Assert.Equal(2, panel.listbox_tables.CheckedItems.Count)

                ' One item is already unchecked when the box is cleared. Clearing it must still
                ' empty the checks of the remaining table.
                panel.listbox_tables.SetItemChecked(0, False)
                panel.chk_selectall.Checked = False
                Assert.Empty(panel.listbox_tables.CheckedItems)
            End Sub)
    End Sub

    <Fact>
    Public Sub Generate_writes_the_classes_of_the_checked_tables()
        Dim db = PersonDatabase()
        Dim output = NewFolder()
        ' The stray file lets the test see that answering Yes empties the folder before the
        ' classes are written.
        File.WriteAllText(Path.Combine(output, "old.txt"), "old")
        Run(Sub()
                Dim panel = Started(db, output)
                Dim shown = Dialogs(Sub() panel.btn_Generate.PerformClick(), Press("Yes"))

                ' This is the only message expected: the delete warning, two newlines, then the
                ' output path with its backslash.
                Assert.Equal({Constants.msg_delete_files_from_output_path & vbNewLine & vbNewLine & output & "\"}, shown)
                Dim files = {"DbManager.java", "DbSchema.java", "Note.java", "NoteDS.java", "Person.java", "PersonDS.java"}
                ' Ordinal ordering gives the fixed order listed in files. The list box is expected
                ' to show the same order, and old.txt must be gone.
                Assert.Equal(files, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
                Assert.Equal(files, panel.lb_generatedFiles.Items.Cast(Of String))
                ' The preview is expected to show DbManager.java, the first file in the list.
                Assert.Equal(File.ReadAllText(Path.Combine(output, "DbManager.java")), panel.fctb_class.Text)
                Assert.Same(panel.tp_generated, panel.Tab_Main.SelectedTab)
                Dim personDS = File.ReadAllText(Path.Combine(output, "PersonDS.java"))
                ' With an empty prefix and postfix, the data source class takes the DS ending
                ' (compare TagDS at 450).
                Assert.Contains("public class PersonDS extends DbManager {", personDS)
                Assert.Contains("Person person = null;", personDS)
                Assert.Contains("if (cursor != null && cursor.moveToFirst())", personDS)

                panel.Tab_Main.SelectedTab = panel.tp_sqlite_connect
                panel.chk_gen_db_manager.Checked = False
                panel.Tab_Main.SelectedTab = panel.tp_select_tables
                Dialogs(Sub() panel.btn_Generate.PerformClick(), Press("Yes"))
                ' With chk_gen_db_manager cleared, every file but DbManager.java is listed.
                ' Because the folder is emptied again, the earlier DbManager.java no longer exists
                ' either.
                Assert.Equal(files.Skip(1), panel.lb_generatedFiles.Items.Cast(Of String))
                Assert.False(File.Exists(Path.Combine(output, "DbManager.java")))
            End Sub)
    End Sub

    <Fact>
    Public Sub Generate_leaves_the_folder_when_refused()
        Dim db = PersonDatabase()
        Dim output = NewFolder()
        File.WriteAllText(Path.Combine(output, "old.txt"), "old")
        Run(Sub()
                Dim panel = Started(db, output)
                ' Answering No leaves the folder as it was and writes nothing.
                Dialogs(Sub() panel.btn_Generate.PerformClick(), Press("No"))
                Assert.Equal({"old.txt"}, Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)))

                panel.Tab_Main.SelectedTab = panel.tp_sqlite_connect
                ' Cancelling sets the output path to the working directory (see 165). Generate
                ' then refuses that folder and lists no files.
                Dialogs(Sub() panel.btn_browse_path.PerformClick(), Press("Cancel"))
                panel.Tab_Main.SelectedTab = panel.tp_select_tables
                Dim shown = Dialogs(Sub() panel.btn_Generate.PerformClick(), Press("OK"))
                Assert.Equal({Constants.msg_please_select_different_folder}, shown)
                Assert.Empty(panel.lb_generatedFiles.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub Choosing_a_generated_file_previews_it()
        Dim db = PersonDatabase()
        Dim output = NewFolder()
        Run(Sub()
                Dim panel = Started(db, output)
                Dialogs(Sub() panel.btn_Generate.PerformClick(), Press("Yes"))
                panel.lb_generatedFiles.SelectedItem = "Person.java"

                Assert.Equal(File.ReadAllText(Path.Combine(output, "Person.java")), panel.fctb_class.Text)
                ' The first line carries com.example.app, the package name that Save stored.
                Assert.StartsWith("package com.example.app;", panel.fctb_class.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub Open_output_folder_hands_the_folder_to_the_desktop()
        Dim bin = NewFolder()
        Dim record = Path.Combine(bin, "opened")
        ' A script named xdg-open in a new folder writes the arguments it receives into the record
        ' file. Putting its folder first on PATH makes it the command found when the panel hands a
        ' folder to the desktop.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" > '" & record & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim output = NewFolder()
        Save("", "", output & "\")
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                panel.Tab_Main.SelectedTab = panel.tp_generated
                panel.btn_export.PerformClick()
            End Sub)
        ' The script may finish after Run returns, so the test polls for the record file, up to 50
        ' times at 100 ms, about five seconds.
        For i = 1 To 50
            If File.Exists(record) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' The saved path ends in a backslash, but the argument is expected to end in a slash.
        ' TrimEnd removes the newline that echo adds.
        Assert.Equal(output & "/", File.ReadAllText(record).TrimEnd())
    End Sub

    <Fact>
    Public Sub Toolbar_swaps_the_panels_and_exits()
        Save("", "")
        Run(Sub()
                Dim form = StartMainForm()
                form.tsb_browser.PerformClick()
                Assert.IsType(Of ucBrowser)(form.main_container.Controls(0))

                form.tsb_getting_started.PerformClick()
                Assert.IsType(Of ucRennolioHelp)(form.main_container.Controls(0))
                ' The help panel is expected to be sized to the whole form, and the generator
                ' panel at 334 likewise.
                Assert.Equal(form.Size, form.main_container.Controls(0).Size)

                form.tsb_start.PerformClick()
                Dim panel = Assert.IsType(Of ucSQLiteAndroid)(form.main_container.Controls(0))
                Assert.Equal(form.Size, panel.Size)

                form.tsb_exit.PerformClick()
                ' DoEvents lets the pending messages run, so the form is hidden before Visible is
                ' checked.
                Application.DoEvents()
                Assert.False(form.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub Settings_survive_a_restart()
        ' Save resets the package name and prefix. The values seen after the restart can therefore
        ' only have been stored when the form closed.
        Save("", "")
        Run(Sub()
                Dim form = StartMainForm()
                Dim panel = Ui.Panel(form)
                panel.txt_package_name.Text = "org.shop"
                panel.txt_dbClass_prefix.Text = "Db"
                form.Close()
            End Sub)
        ' Reload rereads the stored settings, as a new start of the program would.
        My.Settings.Reload()
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                Assert.Equal("org.shop", panel.txt_package_name.Text)
                Assert.Equal("Db", panel.txt_dbClass_prefix.Text)
            End Sub)
    End Sub
End Class
