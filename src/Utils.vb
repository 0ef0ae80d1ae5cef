' Shared helpers for a Windows Forms tool: message boxes for text and exceptions, title casing, a
' folder picker, reading embedded text resources and writing UTF-8 files. Both MessageShow
' overloads depend on IsProduction.
Imports System.IO
Imports System.Reflection

Public Class Utils
    ''' <summary>
    ''' Returns False, so both MessageShow overloads always display their box.
    ''' </summary>
    Private Shared Function IsProduction() As Boolean
        Return False
    End Function

    Public Shared Sub MessageShow(_msg As String, Optional title As String = "")
        If Not IsProduction() Then MessageBox.Show(_msg, title)
    End Sub

    ''' <summary>
    ''' TextInfo.ToTitleCase leaves words that are entirely upper case as they are, so "hello WORLD"
    ''' gives "Hello WORLD".
    ''' </summary>
    Public Shared Function ToTitleCase(ByVal input As String) As String
        '使用執行緒的目前語系資訊
        Return System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(input)
    End Function

    Public Shared Function SelectDirectoryPath(Optional ByVal title As String = "", Optional ByVal current_folder As String = "C:\") As String
        If String.IsNullOrEmpty(title) Then
            title = "Select Output Files Path"
        End If

        Dim strPath As String = String.Empty

        Dim FBD As New FolderBrowserDialog
        FBD.RootFolder = Environment.SpecialFolder.Desktop
        FBD.SelectedPath = current_folder
        FBD.Description = title

        If FBD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The added backslash lets callers append a file name directly. A cancelled dialog
            ' returns an empty string.
            strPath = FBD.SelectedPath & "\"
        End If

        Return strPath
    End Function

    ''' <summary>
    ''' Reads the whole manifest resource as text. The name must be the full manifest resource name;
    ''' an unknown name gives a Nothing stream, which StreamReader rejects with an exception.
    ''' </summary>
    Public Shared Function GetEmbeddedResource(
                           ByVal assembly As Assembly, ByVal name As String) As String
        Dim sContent As String = ""

        Using stream As Stream = assembly.GetManifestResourceStream(name)
            Using reader As New StreamReader(stream)
                sContent = reader.ReadToEnd()

                reader.Close()
            End Using

            stream.Close()
        End Using

        Return sContent
    End Function

    Public Shared Function GetCurrentFolder() As String
        Return Directory.GetCurrentDirectory
    End Function

    Public Shared Function GetEncoding() As System.Text.UTF8Encoding
        ' False turns off the byte order mark, so written files begin directly with their content.
        Return New System.Text.UTF8Encoding(False)
    End Function

    Public Shared Function WriteClassToDisk(file_name As String, file_content As String) As Boolean
        Dim isOK As Boolean = True
        Try
            ' False for append means an existing file is overwritten. Any exception is reported
            ' only as a False return.
            My.Computer.FileSystem.WriteAllText(file_name, file_content, False, GetEncoding)
        Catch ex As Exception
            isOK = False
        End Try
        Return isOK
    End Function

    ''' <summary>
    ''' Formats the exception the same way as SQLiteDbManager.setErrorMsg, but without the SQL text.
    ''' </summary>
    Public Shared Sub MessageShow(ex As Exception, Optional title As String = "")
        Dim sMsg As String = String.Empty
        sMsg += ex.Message + Environment.NewLine + Environment.NewLine
        sMsg += ex.Source + Environment.NewLine + Environment.NewLine
        sMsg += ex.StackTrace + Environment.NewLine + Environment.NewLine
        If Not IsProduction() Then MessageBox.Show(sMsg, title)
    End Sub

End Class
