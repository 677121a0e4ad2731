' A settings dialog for a database connection: the caller fills the public Conn fields before
' showing it, Load copies them into the controls and the host history, and Connect copies the
' edited values back, saves the history and closes with OK. The host history lives in
' My.Settings.PreviousHosts as one pipe-separated string and is shown in cmbHost followed by two
' fixed entries, a separator and a "Remove all" command. The offline checkbox blanks and disables
' the host box.
Imports System.Windows.Forms

Public Class Impostazioni

#Region "PUBLIC VARs"
    ''' <summary>
    ''' Read by Load to fill the form, and written back only by the Connect button, so the caller
    ''' should read them only after an OK result.
    ''' </summary>
    Public ConnHost As String = ""
    Public ConnDB As String = ""
    Public ConnUser As String = ""
    Public ConnPwd As String = ""
    Public DBType As Integer = 2
#End Region

#Region "PRIVATE VARs"
    Private stile As New Stile
    ''' <summary>
    ''' Host passed in at load, restored into the host box when offline mode is turned off.
    ''' </summary>
    Private UltimaConnessione As String = ""
    Private Sep As String = "---------------"
    Private RemoveAll As String = "Remove all"
#End Region

#Region "BUTTONS & FORM EVENTs"

    'Sfoglia tool
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'SET FOLDER DIALOG
        Dim fsd As New FolderBrowserDialog
        Dim ret As DialogResult = fsd.ShowDialog()
        If ret = Windows.Forms.DialogResult.OK Then
            txtTool.Text = fsd.SelectedPath
        End If
    End Sub

    'LOAD
    Private Sub Impostazioni_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''Set colors
        Me.BackColor = stile.WindowControlColor

        ''Set font
        Me.Font = FontDefault

        'Carica last hosts
        Dim prevhosts As String = My.Settings.PreviousHosts
        ' Split always returns at least one element, so the separator and "Remove all" entries are
        ' appended even when no host was saved (one empty item is added first).
        Dim arr() As String = prevhosts.Split("|")
        For i As Integer = 0 To arr.Length - 1
            Me.cmbHost.Items.Add(arr(i))
        Next
        If arr.Length > 0 Then
            Me.cmbHost.Items.Add(Sep)
            Me.cmbHost.Items.Add(RemoveAll)
        End If

        Me.cmbHost.Text = ConnHost

        Me.txtNome.Text = ConnDB
        Me.txtUtente.Text = ConnUser
        Me.txtPassword.Text = ConnPwd

        UltimaConnessione = ConnHost

        Me.Label4.Text = Traduci("ID_MSGIMP0006")
        Me.GroupBox1.Text = Traduci("ID_MSGIMP0005")
        Me.Label3.Text = Traduci("ID_MSGIMP0007")
        Me.Label2.Text = Traduci("ID_MSGIMP0008")
        Me.Label1.Text = Traduci("ID_MSGIMP0009")
        Me.Label8.Text = Traduci("ID_MSGIMP0010")
        Me.GroupBox2.Text = Traduci("ID_MSGIMP0011")
        Me.Button3.Text = Traduci("ID_MSGIMP0012")
        Me.ToolBarButton6.ToolTipText = Traduci("ID_MSGIMP0013")
        Me.ToolBarButton2.ToolTipText = Traduci("ID_MSGIMP0015")
        Me.Button2.Text = Traduci("ID_MSGIMP0017")
        Me.Text = Traduci("ID_MSGIMP0018")
        Me.cbWorkOffline.Text = Traduci("ID_MSGIMP0019")

        ' A blank host starts the form offline. Checking the box already raises CheckedChanged;
        ' the explicit call below also sets the box when the state did not change, enabling and
        ' focusing the host.
        If Me.cmbHost.Text.Trim = "" Then
            Me.cbWorkOffline.Checked = True
        End If
        SetCheckboxOffline()

    End Sub

    'Toolbar
    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "SALVA"
            Case "ESCI"
                Me.Close()
        End Select
    End Sub

    'Cancel
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'Connetti
    Private Sub Button2_Click_1(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.ConnHost = cmbHost.Text
        Me.ConnDB = Me.txtNome.Text
        Me.ConnUser = Me.txtUtente.Text
        Me.ConnPwd = Me.txtPassword.Text

        Dim ls As String = cmbHost.Text
        If cmbHost.Items.Count > 0 Then
            ' Stops three short of the count so the last two items, the separator and "Remove
            ' all", are not saved. The typed host goes first, duplicates of it and blanks are
            ' skipped: items a, b, separator, Remove all with text b give "b|a".
            For i As Integer = 0 To cmbHost.Items.Count - 3
                If Me.cmbHost.Text = cmbHost.Items(i) Then Continue For
                If cmbHost.Items(i).ToString.Trim = "" Then Continue For
                ls &= "|" & cmbHost.Items(i)
            Next
        End If
        My.Settings.PreviousHosts = ls

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

#End Region

    'Set offline
    Private Sub SetCheckboxOffline()
        If Me.cbWorkOffline.Checked Then
            Me.cmbHost.Enabled = False
            Me.cmbHost.Text = ""
        Else
            Me.cmbHost.Enabled = True
            Me.cmbHost.Text = UltimaConnessione
            Me.cmbHost.Focus()
        End If
    End Sub

    'changed checkbox offline
    Private Sub cbWorkOffline_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbWorkOffline.CheckedChanged
        SetCheckboxOffline()
    End Sub

    'Host changed index
    Private Sub cmbHost_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbHost.SelectedIndexChanged
        ' Picking a command entry must not leave it as the host text. On Yes the items are
        ' cleared, which also removes both command entries; on No, or after picking the separator,
        ' the first history item is shown instead.
        If cmbHost.Text = RemoveAll Then
            If MsgBox("Clean history host?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                cmbHost.Items.Clear()
                cmbHost.Text = ""
            Else
                cmbHost.Text = cmbHost.Items(0).ToString()
            End If
        ElseIf cmbHost.Text = Sep Then
            cmbHost.Text = cmbHost.Items(0).ToString()
        End If
    End Sub

End Class
