Imports System.Data.SQLite
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's windows on a thread of their own, answers their modal dialogs from a timer
''' as a user would, and makes the SQLite files and folders the tests work on.
''' </summary>
Friend Module Ui
    Friend ReadOnly Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Runs body on a new STA thread, closes the windows it left open and rethrows its failure.
    ''' </summary>
    Sub Run(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim worker As New Thread(Sub()
                                     Try
                                         body()
                                     Catch ex As Exception
                                         failure = ExceptionDispatchInfo.Capture(ex)
                                     Finally
                                         For Each form In Application.OpenForms.Cast(Of Form).ToList()
                                             form.Dispose()
                                         Next
                                     End Try
                                 End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Creates the main window the way My.Application does at the start, and shows it.
    ''' </summary>
    Function StartMainForm() As MainForm
        Dim app As New My.MyApplication()
        app.GetType().GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Dim form = CType(app.GetType().GetProperty("MainForm", Hidden).GetValue(app), MainForm)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' The generator panel that the main window shows.
    ''' </summary>
    Function Panel(form As MainForm) As ucSQLiteAndroid
        Return CType(form.main_container.Controls(0), ucSQLiteAndroid)
    End Function

    ''' <summary>
    ''' Runs action and answers each modal dialog that it opens with answer. Returns the dialogs'
    ''' texts: a message box's message, else the dialog's title.
    ''' </summary>
    Function Dialogs(action As Action, answer As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim seen = Application.OpenForms.Cast(Of Form).ToList()
        Using timer As New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not seen.Contains(f))
                    If dialog Is Nothing Then Return
                    seen.Add(dialog)
                    Dim message = dialog.GetType().GetField("msgbox_text", Hidden)
                    texts.Add(If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog))))
                    Try
                        answer(dialog)
                    Catch ex As Exception
                        failure = ExceptionDispatchInfo.Capture(ex)
                        dialog.Close()
                    End Try
                End Sub
            timer.Start()
            action()
        End Using
        If failure IsNot Nothing Then failure.Throw()
        Return texts
    End Function

    Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>
    ''' Presses the dialog's button that reads text.
    ''' </summary>
    Function Press(text As String) As Action(Of Form)
        Return Sub(dialog) AllControls(dialog).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ''' <summary>
    ''' Types file into a file dialog's name box and presses Open.
    ''' </summary>
    Function ChooseFile(file As String) As Action(Of Form)
        Return Sub(dialog)
                   AllControls(dialog).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   Press("Open")(dialog)
               End Sub
    End Function

    ''' <summary>
    ''' Opens a folder dialog's tree down to folder, selects it and presses OK.
    ''' </summary>
    Function ChooseFolder(folder As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim tree = AllControls(dialog).OfType(Of TreeView).First()
                   Dim node = tree.Nodes(0)
                   Do Until RealPath(node) = folder
                       node.Expand()
                       node = node.Nodes.Cast(Of TreeNode).First(Function(n) (folder & "/").StartsWith(RealPath(n).TrimEnd("/"c) & "/"))
                   Loop
                   tree.SelectedNode = node
                   Press("OK")(dialog)
               End Sub
    End Function

    Private Function RealPath(node As TreeNode) As String
        Return CStr(node.GetType().GetField("realPath", Hidden).GetValue(node))
    End Function

    ''' <summary>
    ''' A new folder in the home folder, which the tests' run makes anew.
    ''' </summary>
    Function NewFolder() As String
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Makes a SQLite file in a new folder and runs the statements on it.
    ''' </summary>
    Function MakeDatabase(ParamArray statements As String()) As String
        Dim file = Path.Combine(NewFolder(), "app.db")
        Using connection As New SQLiteConnection("Data Source=" & file)
            connection.Open()
            For Each statement In statements
                Using command As New SQLiteCommand(statement, connection)
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return file
    End Function

    Function PersonDatabase() As String
        Return MakeDatabase("CREATE TABLE person (id INTEGER PRIMARY KEY AUTOINCREMENT, name VARCHAR(50) NOT NULL DEFAULT 'x', age INT)",
                            "CREATE TABLE note (title TEXT, body TEXT)",
                            "CREATE TABLE android_metadata (locale TEXT)")
    End Function
End Module
