<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSQLiteAndroid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the UserControl Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the UserControl Designer
    'It can be modified using the UserControl Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucSQLiteAndroid))
        Me.Tab_Main = New System.Windows.Forms.TabControl()
        Me.tp_sqlite_connect = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_start = New System.Windows.Forms.Button()
        Me.chk_gen_db_manager = New System.Windows.Forms.CheckBox()
        Me.btn_browse_path = New System.Windows.Forms.Button()
        Me.txt_output_path = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_dbClass_postfix = New System.Windows.Forms.TextBox()
        Me.txt_db_name = New System.Windows.Forms.TextBox()
        Me.txt_db_version = New System.Windows.Forms.TextBox()
        Me.txt_dbClass_prefix = New System.Windows.Forms.TextBox()
        Me.txt_package_name = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_sqlite_path = New System.Windows.Forms.Label()
        Me.btn_select_sqlite = New System.Windows.Forms.Button()
        Me.tp_select_tables = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.listbox_tables = New System.Windows.Forms.CheckedListBox()
        Me.dgv_columns = New System.Windows.Forms.DataGridView()
        Me.btn_Generate = New System.Windows.Forms.Button()
        Me.chk_selectall = New System.Windows.Forms.CheckBox()
        Me.tp_generated = New System.Windows.Forms.TabPage()
        Me.fctb_class = New FastColoredTextBoxNS.FastColoredTextBox()
        Me.btn_export = New System.Windows.Forms.Button()
        Me.lb_generatedFiles = New System.Windows.Forms.ListBox()
        Me.Tab_Main.SuspendLayout()
        Me.tp_sqlite_connect.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tp_select_tables.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgv_columns, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_generated.SuspendLayout()
        CType(Me.fctb_class, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Tab_Main
        '
        Me.Tab_Main.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab_Main.Controls.Add(Me.tp_sqlite_connect)
        Me.Tab_Main.Controls.Add(Me.tp_select_tables)
        Me.Tab_Main.Controls.Add(Me.tp_generated)
        Me.Tab_Main.Location = New System.Drawing.Point(1, 3)
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(905, 459)
        Me.Tab_Main.TabIndex = 1
        '
        'tp_sqlite_connect
        '
        Me.tp_sqlite_connect.BackColor = System.Drawing.SystemColors.Control
        Me.tp_sqlite_connect.Controls.Add(Me.GroupBox1)
        Me.tp_sqlite_connect.Controls.Add(Me.lbl_sqlite_path)
        Me.tp_sqlite_connect.Controls.Add(Me.btn_select_sqlite)
        Me.tp_sqlite_connect.Location = New System.Drawing.Point(4, 25)
        Me.tp_sqlite_connect.Name = "tp_sqlite_connect"
        Me.tp_sqlite_connect.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_sqlite_connect.Size = New System.Drawing.Size(897, 430)
        Me.tp_sqlite_connect.TabIndex = 0
        Me.tp_sqlite_connect.Text = "SQLite Database"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btn_start)
        Me.GroupBox1.Controls.Add(Me.chk_gen_db_manager)
        Me.GroupBox1.Controls.Add(Me.btn_browse_path)
        Me.GroupBox1.Controls.Add(Me.txt_output_path)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txt_dbClass_postfix)
        Me.GroupBox1.Controls.Add(Me.txt_db_name)
        Me.GroupBox1.Controls.Add(Me.txt_db_version)
        Me.GroupBox1.Controls.Add(Me.txt_dbClass_prefix)
        Me.GroupBox1.Controls.Add(Me.txt_package_name)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(21, 73)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(857, 338)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Project Settings"
        '
        'btn_start
        '
        Me.btn_start.BackColor = System.Drawing.SystemColors.Control
        Me.btn_start.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_start.Image = My.Resources.Resources.rocket_launch_run_icon
        Me.btn_start.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_start.Location = New System.Drawing.Point(29, 289)
        Me.btn_start.Name = "btn_start"
        Me.btn_start.Size = New System.Drawing.Size(153, 33)
        Me.btn_start.TabIndex = 5
        Me.btn_start.Text = "START"
        Me.btn_start.UseVisualStyleBackColor = False
        '
        'chk_gen_db_manager
        '
        Me.chk_gen_db_manager.AutoSize = True
        Me.chk_gen_db_manager.Checked = True
        Me.chk_gen_db_manager.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_gen_db_manager.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_gen_db_manager.Location = New System.Drawing.Point(280, 255)
        Me.chk_gen_db_manager.Name = "chk_gen_db_manager"
        Me.chk_gen_db_manager.Size = New System.Drawing.Size(18, 17)
        Me.chk_gen_db_manager.TabIndex = 7
        Me.chk_gen_db_manager.UseVisualStyleBackColor = True
        '
        'btn_browse_path
        '
        Me.btn_browse_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_browse_path.Location = New System.Drawing.Point(766, 80)
        Me.btn_browse_path.Name = "btn_browse_path"
        Me.btn_browse_path.Size = New System.Drawing.Size(79, 26)
        Me.btn_browse_path.TabIndex = 6
        Me.btn_browse_path.Text = "Browse"
        Me.btn_browse_path.UseVisualStyleBackColor = True
        '
        'txt_output_path
        '
        Me.txt_output_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_output_path.Location = New System.Drawing.Point(280, 80)
        Me.txt_output_path.Name = "txt_output_path"
        Me.txt_output_path.Size = New System.Drawing.Size(480, 26)
        Me.txt_output_path.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(26, 254)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(221, 18)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Generate Db Manager Class"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(26, 219)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 18)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Datasource Class Postfix"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 185)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(191, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Datasource Class Prefix"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(26, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(141, 18)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Database Version"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(26, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Database Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 18)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Output Path"
        '
        'txt_dbClass_postfix
        '
        Me.txt_dbClass_postfix.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_dbClass_postfix.Location = New System.Drawing.Point(280, 216)
        Me.txt_dbClass_postfix.Name = "txt_dbClass_postfix"
        Me.txt_dbClass_postfix.Size = New System.Drawing.Size(211, 26)
        Me.txt_dbClass_postfix.TabIndex = 1
        '
        'txt_db_name
        '
        Me.txt_db_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_db_name.Location = New System.Drawing.Point(280, 114)
        Me.txt_db_name.Name = "txt_db_name"
        Me.txt_db_name.Size = New System.Drawing.Size(211, 26)
        Me.txt_db_name.TabIndex = 1
        '
        'txt_db_version
        '
        Me.txt_db_version.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_db_version.Location = New System.Drawing.Point(280, 148)
        Me.txt_db_version.Name = "txt_db_version"
        Me.txt_db_version.Size = New System.Drawing.Size(211, 26)
        Me.txt_db_version.TabIndex = 1
        Me.txt_db_version.Text = "1"
        '
        'txt_dbClass_prefix
        '
        Me.txt_dbClass_prefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_dbClass_prefix.Location = New System.Drawing.Point(280, 182)
        Me.txt_dbClass_prefix.Name = "txt_dbClass_prefix"
        Me.txt_dbClass_prefix.Size = New System.Drawing.Size(211, 26)
        Me.txt_dbClass_prefix.TabIndex = 1
        '
        'txt_package_name
        '
        Me.txt_package_name.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_package_name.Location = New System.Drawing.Point(280, 46)
        Me.txt_package_name.Name = "txt_package_name"
        Me.txt_package_name.Size = New System.Drawing.Size(480, 26)
        Me.txt_package_name.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Package Name"
        '
        'lbl_sqlite_path
        '
        Me.lbl_sqlite_path.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_sqlite_path.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_sqlite_path.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl_sqlite_path.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sqlite_path.Location = New System.Drawing.Point(265, 24)
        Me.lbl_sqlite_path.Name = "lbl_sqlite_path"
        Me.lbl_sqlite_path.Size = New System.Drawing.Size(613, 33)
        Me.lbl_sqlite_path.TabIndex = 2
        Me.lbl_sqlite_path.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_select_sqlite
        '
        Me.btn_select_sqlite.BackColor = System.Drawing.SystemColors.Control
        Me.btn_select_sqlite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_select_sqlite.Image = My.Resources.Resources.database_check_icon
        Me.btn_select_sqlite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_select_sqlite.Location = New System.Drawing.Point(21, 24)
        Me.btn_select_sqlite.Name = "btn_select_sqlite"
        Me.btn_select_sqlite.Size = New System.Drawing.Size(238, 33)
        Me.btn_select_sqlite.TabIndex = 0
        Me.btn_select_sqlite.Text = "Select SQLite Database"
        Me.btn_select_sqlite.UseVisualStyleBackColor = False
        '
        'tp_select_tables
        '
        Me.tp_select_tables.BackColor = System.Drawing.SystemColors.Control
        Me.tp_select_tables.Controls.Add(Me.Panel1)
        Me.tp_select_tables.Controls.Add(Me.btn_Generate)
        Me.tp_select_tables.Controls.Add(Me.chk_selectall)
        Me.tp_select_tables.Location = New System.Drawing.Point(4, 25)
        Me.tp_select_tables.Name = "tp_select_tables"
        Me.tp_select_tables.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_select_tables.Size = New System.Drawing.Size(897, 430)
        Me.tp_select_tables.TabIndex = 1
        Me.tp_select_tables.Text = "Table Selection"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.listbox_tables)
        Me.Panel1.Controls.Add(Me.dgv_columns)
        Me.Panel1.Location = New System.Drawing.Point(6, 57)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 305)
        Me.Panel1.TabIndex = 8
        '
        'listbox_tables
        '
        Me.listbox_tables.Dock = System.Windows.Forms.DockStyle.Left
        Me.listbox_tables.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listbox_tables.FormattingEnabled = True
        Me.listbox_tables.IntegralHeight = False
        Me.listbox_tables.Location = New System.Drawing.Point(0, 0)
        Me.listbox_tables.Name = "listbox_tables"
        Me.listbox_tables.Size = New System.Drawing.Size(237, 305)
        Me.listbox_tables.TabIndex = 3
        '
        'dgv_columns
        '
        Me.dgv_columns.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgv_columns.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_columns.Location = New System.Drawing.Point(243, 2)
        Me.dgv_columns.Name = "dgv_columns"
        Me.dgv_columns.RowTemplate.Height = 24
        Me.dgv_columns.Size = New System.Drawing.Size(638, 301)
        Me.dgv_columns.TabIndex = 7
        '
        'btn_Generate
        '
        Me.btn_Generate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_Generate.BackColor = System.Drawing.SystemColors.Control
        Me.btn_Generate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Generate.Location = New System.Drawing.Point(6, 369)
        Me.btn_Generate.Name = "btn_Generate"
        Me.btn_Generate.Size = New System.Drawing.Size(234, 39)
        Me.btn_Generate.TabIndex = 6
        Me.btn_Generate.Text = "Generate Android Classes"
        Me.btn_Generate.UseVisualStyleBackColor = False
        '
        'chk_selectall
        '
        Me.chk_selectall.AutoSize = True
        Me.chk_selectall.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_selectall.Location = New System.Drawing.Point(6, 30)
        Me.chk_selectall.Name = "chk_selectall"
        Me.chk_selectall.Size = New System.Drawing.Size(157, 24)
        Me.chk_selectall.TabIndex = 4
        Me.chk_selectall.Text = "Select All Tables"
        Me.chk_selectall.UseVisualStyleBackColor = True
        '
        'tp_generated
        '
        Me.tp_generated.Controls.Add(Me.fctb_class)
        Me.tp_generated.Controls.Add(Me.btn_export)
        Me.tp_generated.Controls.Add(Me.lb_generatedFiles)
        Me.tp_generated.Location = New System.Drawing.Point(4, 25)
        Me.tp_generated.Name = "tp_generated"
        Me.tp_generated.Size = New System.Drawing.Size(897, 430)
        Me.tp_generated.TabIndex = 2
        Me.tp_generated.Text = "Generated Classed"
        Me.tp_generated.UseVisualStyleBackColor = True
        '
        'fctb_class
        '
        Me.fctb_class.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fctb_class.AutoCompleteBracketsList = New Char() {Global.Microsoft.VisualBasic.ChrW(40), Global.Microsoft.VisualBasic.ChrW(41), Global.Microsoft.VisualBasic.ChrW(123), Global.Microsoft.VisualBasic.ChrW(125), Global.Microsoft.VisualBasic.ChrW(91), Global.Microsoft.VisualBasic.ChrW(93), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(39), Global.Microsoft.VisualBasic.ChrW(39)}
        Me.fctb_class.AutoIndentCharsPatterns = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "^\s*[\w\.]+(\s\w+)?\s*(?<range>=)\s*(?<range>[^;]+);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "^\s*(case|default)\s*[^:]*(?<range>:)\s*(?<range>[^;]+);" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.fctb_class.AutoScrollMinSize = New System.Drawing.Size(2, 23)
        Me.fctb_class.BackBrush = Nothing
        Me.fctb_class.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fctb_class.BracketsHighlightStrategy = FastColoredTextBoxNS.BracketsHighlightStrategy.Strategy2
        Me.fctb_class.CharHeight = 23
        Me.fctb_class.CharWidth = 11
        Me.fctb_class.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fctb_class.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.fctb_class.Font = New System.Drawing.Font("Consolas", 12.0!)
        Me.fctb_class.IsReplaceMode = False
        Me.fctb_class.Language = FastColoredTextBoxNS.Language.CSharp
        Me.fctb_class.LeftBracket = Global.Microsoft.VisualBasic.ChrW(40)
        Me.fctb_class.LeftBracket2 = Global.Microsoft.VisualBasic.ChrW(123)
        Me.fctb_class.Location = New System.Drawing.Point(277, 50)
        Me.fctb_class.Name = "fctb_class"
        Me.fctb_class.Paddings = New System.Windows.Forms.Padding(0)
        Me.fctb_class.ReadOnly = True
        Me.fctb_class.RightBracket = Global.Microsoft.VisualBasic.ChrW(41)
        Me.fctb_class.RightBracket2 = Global.Microsoft.VisualBasic.ChrW(125)
        Me.fctb_class.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fctb_class.ServiceColors = CType(resources.GetObject("fctb_class.ServiceColors"), FastColoredTextBoxNS.ServiceColors)
        Me.fctb_class.Size = New System.Drawing.Size(608, 367)
        Me.fctb_class.TabIndex = 2
        Me.fctb_class.Zoom = 100
        '
        'btn_export
        '
        Me.btn_export.BackColor = System.Drawing.SystemColors.Control
        Me.btn_export.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_export.Location = New System.Drawing.Point(14, 11)
        Me.btn_export.Name = "btn_export"
        Me.btn_export.Size = New System.Drawing.Size(258, 30)
        Me.btn_export.TabIndex = 1
        Me.btn_export.Text = "Open Output Folder"
        Me.btn_export.UseVisualStyleBackColor = False
        '
        'lb_generatedFiles
        '
        Me.lb_generatedFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lb_generatedFiles.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.lb_generatedFiles.FormattingEnabled = True
        Me.lb_generatedFiles.IntegralHeight = False
        Me.lb_generatedFiles.ItemHeight = 19
        Me.lb_generatedFiles.Location = New System.Drawing.Point(14, 49)
        Me.lb_generatedFiles.Name = "lb_generatedFiles"
        Me.lb_generatedFiles.Size = New System.Drawing.Size(258, 367)
        Me.lb_generatedFiles.Sorted = True
        Me.lb_generatedFiles.TabIndex = 0
        '
        'ucSQLiteAndroid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Tab_Main)
        Me.Name = "ucSQLiteAndroid"
        Me.Size = New System.Drawing.Size(925, 537)
        Me.Tab_Main.ResumeLayout(False)
        Me.tp_sqlite_connect.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tp_select_tables.ResumeLayout(False)
        Me.tp_select_tables.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgv_columns, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_generated.ResumeLayout(False)
        CType(Me.fctb_class, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tab_Main As TabControl
    Friend WithEvents tp_sqlite_connect As TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chk_gen_db_manager As CheckBox
    Friend WithEvents btn_browse_path As Button
    Friend WithEvents txt_output_path As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_dbClass_postfix As TextBox
    Friend WithEvents txt_db_name As TextBox
    Friend WithEvents txt_db_version As TextBox
    Friend WithEvents txt_dbClass_prefix As TextBox
    Friend WithEvents txt_package_name As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lbl_sqlite_path As Label
    Friend WithEvents btn_select_sqlite As Button
    Friend WithEvents tp_select_tables As TabPage
    Friend WithEvents Panel1 As Panel
    Friend WithEvents listbox_tables As CheckedListBox
    Friend WithEvents dgv_columns As DataGridView
    Friend WithEvents btn_Generate As Button
    Friend WithEvents chk_selectall As CheckBox
    Friend WithEvents tp_generated As TabPage
    Friend WithEvents fctb_class As FastColoredTextBoxNS.FastColoredTextBox
    Friend WithEvents btn_export As Button
    Friend WithEvents lb_generatedFiles As ListBox
    Friend WithEvents btn_start As Button
End Class
