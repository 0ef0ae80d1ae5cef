''' <summary>
''' One test for each job of the program, through its windows as a user meets them.
''' </summary>
<Collection("ui")>
Public Class JobTests
    <Fact>
    Public Sub Start_lists_the_tables_of_the_chosen_database()
        Dim db = PersonDatabase()
        Run(Sub()
                Dim panel = Ui.Panel(StartMainForm())
                Dialogs(Sub() panel.btn_select_sqlite.PerformClick(), ChooseFile(db))
                Dim shown = Dialogs(Sub() panel.btn_start.PerformClick(), Press("OK"))

                Assert.Empty(shown)
                Assert.Equal({"person", "note"}, panel.listbox_tables.Items.Cast(Of DataRowView).Select(Function(r) r("tbl_name")))
                Assert.Equal({"id", "name", "age"}, panel.dgv_columns.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
                Assert.Same(panel.tp_select_tables, panel.Tab_Main.SelectedTab)
                Assert.Equal(db, My.Settings.myLastSQLiteFile)
            End Sub)
    End Sub
End Class
