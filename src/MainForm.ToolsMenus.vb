Partial Public Class MainForm

    ''' <summary>
    ''' Cancelling the dialog does nothing, and any exception from LoadTagsFromCSV is shown as a
    ''' critical message instead of leaving the handler.
    ''' </summary>
    Private Sub LoadTagsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadTagsToolStripMenuItem.Click
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Filter = "File csv (*.csv)|*.csv|All files|*.*"

        If openFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Try
                LoadTagsFromCSV(openFileDialog1.FileName)
            Catch ex As Exception
                MsgBox("Error loading tags: " & ex.Message, MsgBoxStyle.Critical)
            End Try
        End If
    End Sub

    Private Sub SelectBrowserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectBrowserToolStripMenuItem.Click
        Dim f As New SelectBrowser()

        ' The path is saved only on OK, under the same "BrowserPath" key that the view-in-browser
        ' handler reads back.
        If f.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            SetSettingPar("BrowserPath", f.txtBrowserPath.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens the web pages of the connected host in the chosen browser, or in the default one.
    ''' </summary>
    Private Sub ViewInBrowserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewInBrowserToolStripMenuItem.Click
        Dim host As String = If(RemoteConnection <> "", RemoteConnection, My.Settings.DBHost)
        Dim url As String = "http://" & host & "/galtero/"
        Dim browser As String = GetSettingPar("BrowserPath", "")

        Try
            ' An empty saved path means no browser was chosen, so the URL alone is passed to
            ' Process.Start.
            If browser = "" Then
                Process.Start(url)
            Else
                Process.Start(browser, url)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub ToolStripMenuUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuUsers.Click
        Dim child As Users
        Dim obj As Form

        Try
            ' When CloseOthersForms returns False, the Users window is neither opened nor raised.
            If Not CloseOthersForms() Then Exit Sub
            ' Children are matched by form Name, so an existing Users child is restored and
            ' brought forward instead of a second one being opened.
            For Each obj In Me.MdiChildren
                If obj.Name = "Users" Then
                    obj.WindowState = FormWindowState.Normal
                    obj.BringToFront()
                    Exit Sub
                End If
            Next

            child = New Users
            child.MdiParent = Me
            child.Location = New Point(0, 0)
            child.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub DaBusIPerBusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DaBusIPerBusToolStripMenuItem.Click
        StartVelbusWizard()
    End Sub
End Class
