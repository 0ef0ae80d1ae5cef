''' <summary>
''' Hosts one user control at a time in main_container. Loading the form or clicking Start puts in a
''' new ucSQLiteAndroid, and the other buttons swap in ucBrowser or ucRennolioHelp in its place.
''' After each swap and on every resize, size_changed stretches the first child to the form's height
''' and width. Settings are saved on closing only when the hosted control is a ucSQLiteAndroid.
''' </summary>
Public Class MainForm
    Public Shared tblName As String = ""
    Public mDatabase_path As String = String.Empty
    Public mLang As String = "VB"
    Dim curRow As Integer = -1
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim oSQLite As New ucSQLiteAndroid
        main_container.Controls.Clear()
        main_container.Controls.Add(oSQLite)
        main_container.Dock = DockStyle.Fill
        size_changed()
    End Sub

    Private Sub tsb_exit_Click(sender As Object, e As EventArgs) Handles tsb_exit.Click
        Application.Exit()
    End Sub

    Private Sub MainForm_MaximumSizeChanged(sender As Object, e As EventArgs) Handles Me.MaximumSizeChanged
        size_changed()
    End Sub
    ''' <summary>
    ''' If main_container has no child, Controls(0) throws and the empty Catch ignores it.
    ''' </summary>
    Private Sub size_changed()
        Try

            main_container.Controls(0).Height = Me.Height
            main_container.Controls(0).Width = Me.Width
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MainForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        size_changed()
    End Sub

    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' TryCast yields Nothing when another control is hosted, so the next call fails and
            ' the Catch lets the form close without saving.
            Dim oSQLite As ucSQLiteAndroid = TryCast(main_container.Controls(0), ucSQLiteAndroid)

            oSQLite.save_settings("")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsb_start_Click(sender As Object, e As EventArgs) Handles tsb_start.Click
        Dim oSQLite As New ucSQLiteAndroid
        ' Clearing before Add leaves a single child, so Controls(0) in size_changed and
        ' FormClosing is always the newest control.
        main_container.Controls.Clear()
        main_container.Controls.Add(oSQLite)
        main_container.Dock = DockStyle.Fill
        size_changed()
    End Sub

    Private Sub tsb_browser_Click(sender As Object, e As EventArgs) Handles tsb_browser.Click
        Dim oBrowser As New ucBrowser
        main_container.Controls.Clear()
        main_container.Controls.Add(oBrowser)
        main_container.Dock = DockStyle.Fill
        size_changed()
    End Sub

    Private Sub tsb_getting_started_Click(sender As Object, e As EventArgs) Handles tsb_getting_started.Click
        Dim oHelp As New ucRennolioHelp
        main_container.Controls.Clear()
        main_container.Controls.Add(oHelp)
        main_container.Dock = DockStyle.Fill
        size_changed()
    End Sub
End Class
