''' <summary>
''' Shows a getting-started page in an embedded browser when the control loads, choosing the page by
''' the PRODUCTION flag. While a page loads, a label with a loading message sits over the browser,
''' and its text is emptied once the document completes.
''' </summary>
Public Class ucRennolioHelp
    Private Sub ucRennolioHelp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        web_getting_started.ObjectForScripting = True
        web_getting_started.ScriptErrorsSuppressed = True

        web_getting_started.AllowNavigation = True
        web_getting_started.WebBrowserShortcutsEnabled = True

        If (PRODUCTION) Then
            web_getting_started.Navigate("http://docs.example/index.php/android-sqlite-orm-getting-started/")
        Else
            web_getting_started.Navigate("http://devhost.example/blog/orm-getting-started/")
        End If


    End Sub

    Private Sub web_getting_started_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles web_getting_started.DocumentCompleted
        Label1.Text = ""
    End Sub

    Private Sub web_getting_started_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles web_getting_started.Navigating
        Label1.Text = "Loading..."
        ' Brought to the front so the browser does not hide the message.
        Label1.BringToFront()
    End Sub
End Class
