''' <summary>
''' Azioni delle notifiche (tbl_eventactions): elenco, nuova, salva, annulla, elimina. Le regole
''' (NotificheRegole) scelgono l'azione da eseguire tra queste.
''' </summary>
Public Class NotificheAzioni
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
    Friend cmbTipo As New ComboBox
    Friend txtDestinatari As New TextBox
    Friend txtMessaggio As New TextBox
    Friend ErrorProvider As New ErrorProvider

    ''' <summary>
    ''' Rows of tbl_eventactions as of the last CaricaDati. AfterSelect fills the fields from them,
    ''' and DatiValidi checks new IDs against them.
    ''' </summary>
    Dim dsAzioni As New DataSet
    ''' <summary>
    ''' True from Nuovo until the next CaricaDati. It chooses insert or update in Salva, turns on
    ''' the duplicate-ID check and makes closing ask for confirmation.
    ''' </summary>
    Dim FlagNuovo As Boolean = False
    Dim stile As New Stile

    Public Sub New()
        MyBase.New()
        Name = "NotificheAzioni"
        ' The empty entry becomes the separator at index 4. Each tag equals its caption, which is
        ' what ToolBar_ButtonClick matches.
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
        cmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTipo.Items.AddRange(New Object() {"EMAIL", "SMS", "LOG", "ALARM"})
        txtMessaggio.Multiline = True
        txtMessaggio.Height = 80
        Dim y As Integer = 25
        ' Each field is added just before its label, so field i sits at index i*2 and its label at
        ' i*2+1 in GroupBoxDettaglio.Controls. Load depends on this pairing.
        For Each c As Control In New Control() {txtId, txtNome, txtNote, chkDisabilitata, cmbTipo, txtDestinatari, txtMessaggio}
            c.Location = New Point(150, y)
            ' The checkbox keeps its default width; every other field is 400 wide.
            If Not TypeOf c Is CheckBox Then c.Width = 400
            GroupBoxDettaglio.Controls.Add(c)
            GroupBoxDettaglio.Controls.Add(New Label With {.Location = New Point(10, y + 3), .AutoSize = True})
            ' Each row starts 10 pixels below the previous field, so the 80-high message box takes
            ' more space than the single-line fields.
            y += c.Height + 10
        Next
        ' The Fill group is added first and the docked list and toolbar after it, so the list and
        ' toolbar are laid out first and the detail group gets the remaining space.
        Controls.Add(GroupBoxDettaglio)
        Controls.Add(GroupBoxElenco)
        Controls.Add(ToolBar)
        ErrorProvider.ContainerControl = Me
        ClientSize = New Size(800, 450)
        WindowState = FormWindowState.Maximized
    End Sub

    Private Sub NotificheAzioni_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = dd("ID_MSGNAZ0001")
        ToolBar.Buttons(0).ToolTipText = dd("ID_MSGNAZ0002")
        ToolBar.Buttons(1).ToolTipText = dd("ID_MSGNAZ0003")
        ToolBar.Buttons(2).ToolTipText = dd("ID_MSGNAZ0004")
        ToolBar.Buttons(3).ToolTipText = dd("ID_MSGNAZ0005")
        ' Index 5, because index 4 is the separator.
        ToolBar.Buttons(5).ToolTipText = dd("ID_MSGNAZ0006")
        GroupBoxElenco.Text = dd("ID_MSGNAZ0007")
        GroupBoxDettaglio.Text = dd("ID_MSGNAZ0008")
        ' Le etichette seguono i campi: Id, Nome, Note, Non attiva, Tipo, Destinatari, Messaggio
        Dim testi() As String = {"ID_MSGNAZ0009", "ID_MSGNAZ0010", "ID_MSGNAZ0011", "ID_MSGNAZ0012", "ID_MSGNAZ0013", "ID_MSGNAZ0014", "ID_MSGNAZ0027"}
        For i As Integer = 0 To testi.Length - 1
            ' Picks the label of field i. For example, i = 6 gives control 13, the label beside
            ' txtMessaggio.
            GroupBoxDettaglio.Controls(i * 2 + 1).Text = dd(testi(i))
        Next
        BackColor = stile.WindowBackColor
        CaricaDati()
    End Sub

    Private Sub NotificheAzioni_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Asks only while a new action is being entered, and not when the MDI parent is closing.
        ' Answering No cancels the close.
        If FlagNuovo And e.CloseReason <> CloseReason.MdiFormClosing Then
            If MsgBox(dd("ID_MSGNAZ0016"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the table and rebuilds the tree, selecting IdDaSelezionare, or else the first node.
    ''' It also ends new-entry mode and re-enables the tree.
    ''' </summary>
    Private Sub CaricaDati(Optional ByVal IdDaSelezionare As String = "")
        FlagNuovo = False
        TreeView.Enabled = True
        TreeView.Nodes.Clear()
        ' Only Tables(0) is read below, so the previous tables are dropped before the query.
        dsAzioni.Tables.Clear()
        cu.readQuery("select * from tbl_eventactions order by id", dsAzioni)
        For Each r As DataRow In dsAzioni.Tables(0).Rows
            ' The node shows "ID - description" and keeps the ID as text in Tag, which AfterSelect
            ' and Elimina read back.
            Dim nodo As New TreeNode(r("ID") & " - " & NullToString(r("DESCRIPTION")))
            nodo.Tag = r("ID").ToString
            TreeView.Nodes.Add(nodo)
            ' Setting SelectedNode raises AfterSelect, which fills the detail fields. The match is
            ' an exact, case-sensitive string comparison.
            If nodo.Tag = IdDaSelezionare Then TreeView.SelectedNode = nodo
        Next
        ' When no tag matched, the first node is selected. With an empty table, the fields are
        ' cleared and the bar goes to state 1.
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
        cmbTipo.SelectedIndex = -1
        txtDestinatari.Text = ""
        txtMessaggio.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the fields, then copies the row whose ID equals the node's Tag. If no row matches,
    ''' the fields stay empty.
    ''' </summary>
    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        PulisciCampi()
        For Each r As DataRow In dsAzioni.Tables(0).Rows
            If r("ID").ToString = e.Node.Tag Then
                txtId.Text = r("ID").ToString
                txtNome.Text = NullToString(r("DESCRIPTION"))
                txtNote.Text = NullToString(r("NOTES"))
                ' A NULL DISABLED reads as "0", so only a stored "1" checks the box.
                chkDisabilitata.Checked = (NullToString(r("DISABLED"), "0") = "1")
                ' IndexOf finds the position in the fixed list. For example, "SMS" gives 1; a type
                ' outside the list gives -1, which leaves nothing selected.
                cmbTipo.SelectedIndex = cmbTipo.Items.IndexOf(NullToString(r("ACTTYPE")))
                txtDestinatari.Text = NullToString(r("RECIPIENTS"))
                txtMessaggio.Text = NullToString(r("MESSAGE"))
            End If
        Next
        ' L'id di un'azione gia' salvata non si cambia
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
            Errore = "ID_MSGNAZ0019"
        ElseIf txtId.Text.Contains("'") Then
            Errore = "ID_MSGNAZ0020"
        ElseIf txtNome.Text.Trim = "" Then
            Errore = "ID_MSGNAZ0021" : Campo = txtNome
        ElseIf cmbTipo.Text = "" Then
            Errore = "ID_MSGNAZ0022" : Campo = cmbTipo
        ElseIf FlagNuovo Then
            ' Only new IDs are checked. The comparison is trimmed and case-insensitive, so "ab" is
            ' refused when "AB" exists.
            For Each r As DataRow In dsAzioni.Tables(0).Rows
                If UCase(r("ID").ToString) = UCase(txtId.Text.Trim) Then Errore = "ID_MSGNAZ0023"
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
        ' The order fits both statements: the six data columns first and the ID last, which is
        ' both the insert's last column and the update's where value. DISABLED is stored as "1" or
        ' "0".
        Dim Valori() As Object = {txtNome.Text, txtNote.Text, IIf(chkDisabilitata.Checked, "1", "0"), cmbTipo.Text, txtDestinatari.Text, txtMessaggio.Text, Id}
        If FlagNuovo Then
            cu.execQueryVar("insert into tbl_eventactions (description, notes, disabled, acttype, recipients, message, id) values (?, ?, ?, ?, ?, ?, ?)", Valori)
        Else
            cu.execQueryVar("update tbl_eventactions set description = ?, notes = ?, disabled = ?, acttype = ?, recipients = ?, message = ? where id = ?", Valori)
        End If
        MsgBox(dd("ID_MSGNAZ0024", Id), MsgBoxStyle.Information, TitoloApp)
        ' Reloading with Id reselects the saved action and leaves new-entry mode.
        CaricaDati(Id)
    End Sub

    Private Sub Elimina()
        If TreeView.SelectedNode Is Nothing Then
            MsgBox(dd("ID_MSGNAZ0018"), MsgBoxStyle.Exclamation, TitoloApp)
            Exit Sub
        End If
        ' The Tag holds the action ID as text, as set in CaricaDati.
        Dim Id As String = TreeView.SelectedNode.Tag
        If MsgBox(dd("ID_MSGNAZ0017", Id), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then
            ' Le regole che eseguono l'azione se ne vanno con lei
            cu.execQueryVar("delete from tbl_eventrules where actionid = ?", Id)
            cu.execQueryVar("delete from tbl_eventactions where id = ?", Id)
            CaricaDati()
        End If
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        ' Tags are compared in upper case.
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "SALVA"
                Salva()
            Case "ANNULLA"
                ' Discards unsaved edits by reloading. No Id is passed, so the first node gets
                ' selected.
                If MsgBox(dd("ID_MSGNAZ0025"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then CaricaDati()
            Case "ELIMINA"
                Elimina()
            Case "ESCI"
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Pulsanti: 0 NUOVO, 1 SALVA, 2 ANNULLA, 3 ELIMINA, 4 separatore, 5 ESCI. Stato 0 scorre le
    ''' azioni, 1 nessuna azione, 2 nuova azione.
    ''' </summary>
    Private Sub StatoBarra(ByVal Stato As Byte)
        For i As Integer = 0 To 5
            ' For example, state 0 enables buttons 0, 1, 3, 4 and 5, leaving ANNULLA off; state 1
            ' enables 0 and 5; state 2 enables 1 and 2.
            ToolBar.Buttons(i).Enabled = (Stato = 0 And i <> 2) Or (Stato = 1 And (i = 0 Or i = 5)) Or (Stato = 2 And (i = 1 Or i = 2))
        Next
        ' The details are disabled only when there are no actions.
        GroupBoxDettaglio.Enabled = (Stato <> 1)
    End Sub

End Class
