''' <summary>
''' Hosts an embedded browser that opens a help page on load, picking the page by the PRODUCTION
''' flag. The Navigating handler raises a loading label above the browser, and the DocumentCompleted
''' handler empties its text.
''' </summary>
Public Class ucBrowser
    Private Sub ucBrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        web_browser.ObjectForScripting = True
        ' Script errors on the loaded page are hidden instead of raising error dialogs.
        web_browser.ScriptErrorsSuppressed = True

        web_browser.AllowNavigation = True
        web_browser.WebBrowserShortcutsEnabled = True

        If (PRODUCTION) Then
            web_browser.Navigate("http://docs.example/index.php/android-sqlite-data-access-objects-class-generator/")
        Else
            web_browser.Navigate("http://devhost.example/blog/orm-getting-started/")
        End If


    End Sub

    Private Sub web_browser_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles web_browser.DocumentCompleted
        Label1.Text = ""
    End Sub

    Private Sub web_browser_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles web_browser.Navigating
        Label1.Text = "Loading..."
        Label1.BringToFront()
    End Sub
End Class
