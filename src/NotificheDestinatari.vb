''' <summary>
''' Destinatari delle notifiche (tbl_eventrecipients): elenco, nuovo, salva, annulla, elimina. Un
''' destinatario ha un numero di cellulare per gli SMS o un indirizzo e-mail.
''' </summary>
Public Class NotificheDestinatari
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load and StatoBarra reach the buttons by index and ToolBar_ButtonClick reaches them by Tag,
    ''' so the order built in New must stay as it is.
    ''' </summary>
    Friend WithEvents ToolBar As New ToolBar
    Friend WithEvents TreeView As New TreeView
    Friend GroupBoxElenco As New GroupBox
    Friend GroupBoxDettaglio As New GroupBox
    Friend txtId As New TextBox
    Friend txtNome As New TextBox
    Friend txtNote As New TextBox
    Friend chkDisabilitata As New CheckBox
    Friend txtIndirizzo As New TextBox
    Friend txtCellulare As New TextBox
    Friend txtEmail As New TextBox
    Friend ErrorProvider As New ErrorProvider

    ''' <summary>
    ''' Rows of tbl_eventrecipients as of the last CaricaDati. AfterSelect fills the fields from
    ''' them, and DatiValidi checks new IDs against them.
    ''' </summary>
    Dim dsDestinatari As New DataSet
    ' Destinatario da selezionare all'apertura ("" = il primo)
    Dim IdIniziale As String
    ''' <summary>
    ''' True from Nuovo until the next CaricaDati. It chooses insert or update in Salva, turns on
    ''' the duplicate-ID check and makes closing ask for confirmation.
    ''' </summary>
    Dim FlagNuovo As Boolean = False
    Dim stile As New Stile

    ''' <summary>
    ''' IdDestinatario is only stored here; Load uses it to choose the first selection.
    ''' </summary>
    Public Sub New(ByVal IdDestinatario As String)
        MyBase.New()
        IdIniziale = IdDestinatario
        Name = "NotificheDestinatari"
        ' The empty entry becomes the separator at index 4. Each tag equals its caption.
        For Each t As String In {"NUOVO", "SALVA", "ANNULLA", "ELIMINA", "", "ESCI"}
            Dim b As New ToolBarButton(t)
            b.Tag = t
            If t = "" Then b.Style = ToolBarButtonStyle.Separator
            ToolBar.Buttons.Add(b)
        Next
        ToolBar.Appearance = ToolBarAppearance.Flat
        ToolBar.ShowToolTips = True
        GroupBoxElenco.Dock = DockStyle.Left
        GroupBoxElenco.Width = 220
        TreeView.Dock = DockStyle.Fill
        TreeView.HideSelection = False
        GroupBoxElenco.Controls.Add(TreeView)
        GroupBoxDettaglio.Dock = DockStyle.Fill
        Dim y As Integer = 25
        ' Each field is added just before its label, so field i sits at index i*2 and its label at
        ' i*2+1; Load depends on this pairing.
        For Each c As Control In New Control() {txtId, txtNome, txtNote, chkDisabilitata, txtIndirizzo, txtCellulare, txtEmail}
            c.Location = New Point(150, y)
            If Not TypeOf c Is CheckBox Then c.Width = 400
            GroupBoxDettaglio.Controls.Add(c)
            GroupBoxDettaglio.Controls.Add(New Label With {.Location = New Point(10, y + 3), .AutoSize = True})
            y += c.Height + 10
        Next
        ' The Fill group is added first, so the docked list and toolbar are laid out before it and
        ' it gets the remaining space.
        Controls.Add(GroupBoxDettaglio)
        Controls.Add(GroupBoxElenco)
        Controls.Add(ToolBar)
        ErrorProvider.ContainerControl = Me
        ClientSize = New Size(800, 450)
        WindowState = FormWindowState.Maximized
    End Sub

    Private Sub NotificheDestinatari_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = dd("ID_MSGDAZ0001")
        ToolBar.Buttons(0).ToolTipText = dd("ID_MSGDAZ0002")
        ToolBar.Buttons(1).ToolTipText = dd("ID_MSGDAZ0003")
        ToolBar.Buttons(2).ToolTipText = dd("ID_MSGDAZ0004")
        ToolBar.Buttons(3).ToolTipText = dd("ID_MSGDAZ0005")
        ToolBar.Buttons(5).ToolTipText = dd("ID_MSGDAZ0006")
        GroupBoxElenco.Text = dd("ID_MSGDAZ0014")
        GroupBoxDettaglio.Text = dd("ID_MSGDAZ0001")
        ' Le etichette seguono i campi: Id, Nome, Note, Non attiva, Indirizzo, Cellulare, E-mail
        Dim testi() As String = {"ID_MSGDAZ0009", "ID_MSGDAZ0010", "ID_MSGDAZ0011", "ID_MSGDAZ0012", "ID_MSGDAZ0013", "ID_MSGDAZ0028", "E-Mail"}
        ' Each key goes to the label at i*2+1. For example, i = 6 sets control 13, the label
        ' beside txtEmail, from the key "E-Mail".
        For i As Integer = 0 To testi.Length - 1
            GroupBoxDettaglio.Controls(i * 2 + 1).Text = dd(testi(i))
        Next
        BackColor = stile.WindowBackColor
        ' An IdIniziale that matches no recipient falls back to the first node.
        CaricaDati(IdIniziale)
    End Sub

    Private Sub NotificheDestinatari_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Asks only while a new recipient is being entered, and not when the MDI parent is
        ' closing. Answering No cancels the close.
        If FlagNuovo And e.CloseReason <> CloseReason.MdiFormClosing Then
            If MsgBox(dd("ID_MSGDAZ0016"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the table and rebuilds the tree, selecting IdDaSelezionare, or else the first node.
    ''' It also ends new-entry mode; an empty table clears the fields and sets state 1.
    ''' </summary>
    Private Sub CaricaDati(Optional ByVal IdDaSelezionare As String = "")
        FlagNuovo = False
        TreeView.Enabled = True
        TreeView.Nodes.Clear()
        dsDestinatari.Tables.Clear()
        cu.readQuery("select * from tbl_eventrecipients order by id", dsDestinatari)
        For Each r As DataRow In dsDestinatari.Tables(0).Rows
            Dim nodo As New TreeNode(r("ID") & " - " & NullToString(r("NAME")))
            nodo.Tag = r("ID").ToString
            TreeView.Nodes.Add(nodo)
            ' Setting SelectedNode raises AfterSelect, which fills the fields. The match is exact
            ' and case-sensitive.
            If nodo.Tag = IdDaSelezionare Then TreeView.SelectedNode = nodo
        Next
        If TreeView.SelectedNode Is Nothing And TreeView.Nodes.Count > 0 Then TreeView.SelectedNode = TreeView.Nodes(0)
        If TreeView.Nodes.Count > 0 Then
            StatoBarra(0)
        Else
            PulisciCampi()
            StatoBarra(1)
        End If
    End Sub

    Private Sub PulisciCampi()
        ErrorProvider.Clear()
        txtId.Text = ""
        txtNome.Text = ""
        txtNote.Text = ""
        chkDisabilitata.Checked = False
        txtIndirizzo.Text = ""
        txtCellulare.Text = ""
        txtEmail.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the fields, then copies the row whose ID equals the node's Tag. A NULL DISABLED reads
    ''' as "0", so the box stays unchecked.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        PulisciCampi()
        For Each r As DataRow In dsDestinatari.Tables(0).Rows
            If r("ID").ToString = e.Node.Tag Then
                txtId.Text = r("ID").ToString
                txtNome.Text = NullToString(r("NAME"))
                txtNote.Text = NullToString(r("NOTES"))
                chkDisabilitata.Checked = (NullToString(r("DISABLED"), "0") = "1")
                txtIndirizzo.Text = NullToString(r("ADDRESS"))
                txtCellulare.Text = NullToString(r("MOBILE"))
                txtEmail.Text = NullToString(r("EMAIL"))
            End If
        Next
        ' L'id di un destinatario gia' salvato non si cambia
        txtId.Enabled = False
    End Sub

    ''' <summary>
    ''' Clearing and disabling the tree keeps a selection from overwriting the fields being typed.
    ''' Only CaricaDati, after Salva or Annulla, re-enables it.
    ''' </summary>
    Private Sub Nuovo()
        PulisciCampi()
        FlagNuovo = True
        txtId.Enabled = True
        TreeView.SelectedNode = Nothing
        TreeView.Enabled = False
        StatoBarra(2)
    End Sub

    ''' <summary>
    ''' Runs the checks in order and reports only the first failure, marking that field and showing
    ''' a message.
    ''' </summary>
    Private Function DatiValidi() As Boolean
        ErrorProvider.Clear()
        Dim Errore As String = ""
        Dim Campo As Control = txtId
        If txtId.Text.Trim = "" Then
            Errore = "ID_MSGDAZ0019"
        ElseIf txtId.Text.Contains("'") Then
            Errore = "ID_MSGDAZ0020"
        ElseIf txtNome.Text.Trim = "" Then
            Errore = "ID_MSGDAZ0021" : Campo = txtNome
        ElseIf txtCellulare.Text.Trim = "" And txtEmail.Text.Trim = "" Then
            Errore = "ID_MSGDAZ0029" : Campo = txtCellulare
        ElseIf FlagNuovo Then
            ' Only new IDs are checked, trimmed and case-insensitive, so "ab" is refused when "AB"
            ' exists.
            For Each r As DataRow In dsDestinatari.Tables(0).Rows
                If UCase(r("ID").ToString) = UCase(txtId.Text.Trim) Then Errore = "ID_MSGDAZ0023"
            Next
        End If
        If Errore = "" Then Return True
        ErrorProvider.SetError(Campo, dd(Errore))
        MsgBox(dd(Errore), MsgBoxStyle.Critical, TitoloApp)
        Return False
    End Function

    Private Sub Salva()
        If Not DatiValidi() Then Exit Sub
        Dim Id As String = txtId.Text.Trim
        ' Six data values first and the ID last, fitting both the insert's column list and the
        ' update's where clause. DISABLED is stored as "1" or "0".
        Dim Valori() As Object = {txtNome.Text, txtNote.Text, IIf(chkDisabilitata.Checked, "1", "0"), txtIndirizzo.Text, txtCellulare.Text, txtEmail.Text, Id}
        If FlagNuovo Then
            cu.execQueryVar("insert into tbl_eventrecipients (name, notes, disabled, address, mobile, email, id) values (?, ?, ?, ?, ?, ?, ?)", Valori)
        Else
            cu.execQueryVar("update tbl_eventrecipients set name = ?, notes = ?, disabled = ?, address = ?, mobile = ?, email = ? where id = ?", Valori)
        End If
        MsgBox(dd("ID_MSGDAZ0024", Id), MsgBoxStyle.Information, TitoloApp)
        ' Reloading with Id reselects the saved recipient and leaves new-entry mode.
        CaricaDati(Id)
    End Sub

    Private Sub Elimina()
        If TreeView.SelectedNode Is Nothing Then
            MsgBox(dd("ID_MSGDAZ0018"), MsgBoxStyle.Exclamation, TitoloApp)
            Exit Sub
        End If
        Dim Id As String = TreeView.SelectedNode.Tag
        If MsgBox(dd("ID_MSGDAZ0017", Id), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then
            ' Only the tbl_eventrecipients row is deleted here; then the list reloads on its first
            ' node.
            cu.execQueryVar("delete from tbl_eventrecipients where id = ?", Id)
            CaricaDati()
        End If
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        ' Tags are compared in upper case. ANNULLA reloads without an Id, discarding unsaved
        ' edits.
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "SALVA"
                Salva()
            Case "ANNULLA"
                If MsgBox(dd("ID_MSGDAZ0025"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then CaricaDati()
            Case "ELIMINA"
                Elimina()
            Case "ESCI"
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Pulsanti: 0 NUOVO, 1 SALVA, 2 ANNULLA, 3 ELIMINA, 4 separatore, 5 ESCI. Stato 0 scorre le
    ''' destinatari, 1 nessun destinatario, 2 nuovo destinatario.
    ''' </summary>
    Private Sub StatoBarra(ByVal Stato As Byte)
        For i As Integer = 0 To 5
            ' State 0 enables 0, 1, 3, 4 and 5; state 1 enables 0 and 5; state 2 enables 1 and 2.
            ToolBar.Buttons(i).Enabled = (Stato = 0 And i <> 2) Or (Stato = 1 And (i = 0 Or i = 5)) Or (Stato = 2 And (i = 1 Or i = 2))
        Next
        ' The details are disabled only when the table has no recipients.
        GroupBoxDettaglio.Enabled = (Stato <> 1)
    End Sub

End Class
