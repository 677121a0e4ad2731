''' <summary>
''' Configure > Devices: the devices (TBL_DEVICES) of the drivers, listed, added, edited and
''' removed like the drivers in Drivers.
''' </summary>
Public Class Devices

    ''' <summary>
    ''' Every row of TBL_DEVICES as of the last dataLoad; AggiornaRecord finds the selected device
    ''' here without querying again, so the fields show the data as it was at the last reload.
    ''' </summary>
    Dim dsDevices As New DataSet
    ''' <summary>
    ''' The rows bound to cmbDriver; Salva reads DRIVERTYPE from the selected row and stores it as
    ''' PLCPROTOCOLTYPE.
    ''' </summary>
    Dim dsDrivers As New DataSet

    ''' <summary>
    ''' True from Nuovo until the next dataLoad; Salva then checks that the id is unused and inserts
    ''' instead of updating.
    ''' </summary>
    Dim FlagNuovo As Boolean      'Nuovo inserimento
    ''' <summary>
    ''' Set by Campo_Modificato; BeforeSelect and FormClosing ask before discarding when it is True.
    ''' </summary>
    Dim DatiModificati As Boolean = False
    ''' <summary>
    ''' True while the code itself fills or clears the fields, so the change events raised meanwhile
    ''' do not mark the record as modified.
    ''' </summary>
    Dim Caricamento As Boolean = False

    Private stile As New Stile

    Private Sub Devices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = dd("ID_MSGDEV0053")
        ToolBarButton1.ToolTipText = dd("ID_MSGDEV0026")
        ToolBarButton2.ToolTipText = dd("ID_MSGDEV0028")
        ToolBarButton3.ToolTipText = dd("ID_MSGDEV0030")
        ToolBarButton4.ToolTipText = dd("ID_MSGDEV0032")
        ToolBarButton6.ToolTipText = dd("ID_MSGDEV0034")
        GroupBoxElenco.Text = dd("ID_MSGDEV0052")
        GroupBoxDettaglio.Text = dd("ID_MSGDEV0035")
        lblId.Text = dd("ID_MSGDEV0054")
        lblDescrizione.Text = dd("ID_MSGDEV0051")
        lblDriver.Text = dd("ID_MSGDEV0050")
        lblIPAddress.Text = dd("ID_MSGDEV0049")
        lblIPPort.Text = dd("ID_MSGDEV0048")
        lblComPort.Text = dd("ID_MSGDEV0044")
        lblComBaudRate.Text = dd("ID_MSGDEV0043")
        lblComParity.Text = dd("ID_MSGDEV0042")
        lblComDataBits.Text = dd("ID_MSGDEV0041")
        lblComStopBits.Text = dd("ID_MSGDEV0040")
        lblTimeout.Text = dd("ID_MSGDEV0039")
        lblRetry.Text = dd("ID_MSGDEV0038")
        lblDelay.Text = dd("ID_MSGDEV0037")
        lblPollingInterval.Text = dd("ID_MSGDEV0036")
        lblNotes.Text = dd("ID_MSGDEV0047")
        chkNotActive.Text = dd("ID_MSGDEV0046")

        Me.BackColor = stile.WindowBackColor
        GroupBoxDettaglio.BackColor = stile.WindowBackColor
        GroupBoxElenco.BackColor = stile.WindowBackColor
        Me.Font = FontDefault

        ' Loaded before dataLoad so that AggiornaRecord sets SelectedValue on a list that is
        ' already bound; a driver with a null process name shows as its id followed by " - ".
        cu.readQuery("SELECT ID, ID || ' - ' || COALESCE(PROCESSNAME, '') AS DESCRIZIONE, DRIVERTYPE FROM TBL_DRIVERDESC ORDER BY ID", dsDrivers)
        cmbDriver.DataSource = dsDrivers.Tables(0)
        cmbDriver.DisplayMember = "DESCRIZIONE"
        cmbDriver.ValueMember = "ID"

        dataLoad()
        ' Selecting the first node raises AfterSelect, which fills the details; with no devices
        ' the fields stay empty.
        If TreeView.Nodes.Count > 0 Then TreeView.SelectedNode = TreeView.Nodes(0)
    End Sub

    Private Sub Devices_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close caused by the MDI parent closing is not questioned; otherwise answering No
        ' cancels the close and keeps the edits.
        If e.CloseReason <> CloseReason.MdiFormClosing AndAlso DatiModificati Then
            If MsgBox(dd("ID_MSGDEV0004", txtid.Text), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from TBL_DEVICES; each node's Tag is the device id.
    ''' </summary>
    Private Sub dataLoad()
        PulisciCampi()
        dsDevices.Clear()
        TreeView.SelectedNode = Nothing
        TreeView.Nodes.Clear()
        ' A new record in progress is abandoned: the flag is reset and the list is usable again.
        FlagNuovo = False
        TreeView.Enabled = True
        cu.readQuery("SELECT * FROM TBL_DEVICES ORDER BY ID", dsDevices)
        For Each row As DataRow In dsDevices.Tables(0).Rows
            Dim nd As New TreeNode(row("ID") & " - " & NullToString(row("DESCRIPTION")))
            nd.Tag = row("ID")
            TreeView.Nodes.Add(nd)
        Next
        ' With at least one device the bar is in browsing state (0); otherwise only Nuovo and Esci
        ' work (1).
        StatoBarra(If(TreeView.Nodes.Count > 0, 0, 1))
        ' A reload always ends with the form counted as unchanged, whatever was pending before it.
        DatiModificati = False
    End Sub

    Private Sub TreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView.BeforeSelect
        ' Yes discards the edits and lets the selection move; No cancels it, so the current node
        ' and its edits remain.
        If DatiModificati Then
            If MsgBox(dd("ID_MSGDEV0002", txtid.Text), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                DatiModificati = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        AggiornaRecord()
    End Sub

    ''' <summary>
    ''' Finds the row whose ID equals the selected node's Tag by a linear scan and copies it into
    ''' the fields, with Caricamento set so the copy is not taken as an edit.
    ''' </summary>
    Private Sub AggiornaRecord()
        PulisciCampi()
        If TreeView.SelectedNode Is Nothing Then Exit Sub
        Caricamento = True
        For Each row As DataRow In dsDevices.Tables(0).Rows
            If row("ID") = TreeView.SelectedNode.Tag Then
                txtid.Text = row("ID")
                txtDescrizione.Text = NullToString(row("DESCRIPTION"))
                cmbDriver.SelectedValue = NullToString(row("DRIVERID"))
                txtIPAddress.Text = NullToString(row("IPADDRESS"))
                txtIPPort.Text = NullToString(row("IPPORT"))
                txtComPort.Text = NullToString(row("COMPORT"))
                txtComBaudRate.Text = NullToString(row("COMBAUDRATE"))
                cmbComParity.Text = NullToString(row("COMPARITY"))
                txtComDataBits.Text = NullToString(row("COMDATABITS"))
                txtComStopBits.Text = NullToString(row("COMSTOPBITS"))
                txtPollingInterval.Text = NullToString(row("POLLINGINTERVAL"))
                txtTimeout.Text = NullToString(row("TIMEOUT"))
                txtRetry.Text = NullToString(row("RETRY"))
                txtDelay.Text = NullToString(row("DELAY"))
                ' A null NOTACTIVE counts as "0", so the box is checked only for "1".
                chkNotActive.Checked = (NullToString(row("NOTACTIVE"), "0") = "1")
                txtNotes.Text = NullToString(row("NOTES"))
                Exit For
            End If
        Next
        Caricamento = False
        ' The id of a stored device cannot be edited, since it is the key used by the UPDATE's
        ' WHERE ID.
        txtid.Enabled = False
        DatiModificati = False
    End Sub

    Private Sub PulisciCampi()
        Caricamento = True
        ' Only TextBox children of the detail box are emptied here; the combos and the checkbox
        ' are reset below.
        For Each c As Control In GroupBoxDettaglio.Controls
            If TypeOf c Is TextBox Then c.Text = ""
        Next
        ' Under Mono the first -1 moves a bound list to its first item; the second clears it.
        cmbDriver.SelectedIndex = -1
        cmbDriver.SelectedIndex = -1
        ' The parity combo is cleared through Text, the same way AggiornaRecord fills it.
        cmbComParity.Text = ""
        chkNotActive.Checked = False
        Caricamento = False
    End Sub

    ''' <summary>
    ''' 0 browsing (all but Annulla), 1 empty list (Nuovo and Esci), 2 adding (Salva and Annulla).
    ''' Button indices: 0 Nuovo, 1 Salva, 2 Annulla, 3 Elimina, 4 separator, 5 Esci.
    ''' </summary>
    Private Sub StatoBarra(ByVal Stato As Integer)
        ' State 0 enables every button and states 1 and 2 disable them all; the cases below then
        ' re-enable some. In state 2 only buttons 1 and 2 are on, and the separator stays off.
        For i As Integer = 0 To ToolBar.Buttons.Count - 1
            ToolBar.Buttons(i).Enabled = (Stato = 0)
        Next
        Select Case Stato
            Case 0
                ToolBar.Buttons(2).Enabled = False
            Case 1
                ToolBar.Buttons(0).Enabled = True
                ToolBar.Buttons(5).Enabled = True
            Case 2
                ToolBar.Buttons(1).Enabled = True
                ToolBar.Buttons(2).Enabled = True
        End Select
        ' The detail box is disabled only when the list is empty.
        GroupBoxDettaglio.Enabled = (Stato <> 1)
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        ' The button's Tag is upper-cased, so its case does not matter.
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "SALVA"
                Salva()
            Case "ANNULLA"
                If MsgBox(dd("ID_MSGDEV0001"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                    ' Cleared before dataLoad, so that selecting the first node again does not ask
                    ' a second time.
                    DatiModificati = False
                    dataLoad()
                    If TreeView.Nodes.Count > 0 Then TreeView.SelectedNode = TreeView.Nodes(0)
                End If
            Case "ELIMINA"
                Cancella()
            Case "ESCI"
                Close()
        End Select
    End Sub

    Private Sub Nuovo()
        TreeView.SelectedNode = Nothing
        PulisciCampi()
        FlagNuovo = True
        ' While a new record is open no other device can be chosen; dataLoad enables the list
        ' again.
        TreeView.Enabled = False
        txtid.Enabled = True
        StatoBarra(2)
        txtid.Focus()
    End Sub

    ''' <summary>
    ''' The device and, through DeleteDeviceRecursive, its tags and read blocks are removed.
    ''' </summary>
    Private Sub Cancella()
        If TreeView.SelectedNode Is Nothing Then
            MsgBox(dd("ID_MSGDEV0007"), MsgBoxStyle.Exclamation, Moduloapplicazione)
            Exit Sub
        End If
        If MsgBox(dd("ID_MSGDEV0006", txtid.Text), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Moduloapplicazione) = MsgBoxResult.Yes Then
            DeleteDeviceRecursive(txtid.Text)
            ' Taken before dataLoad rebuilds the nodes. Deleting the last of 5 devices (index 4)
            ' leaves 4 nodes, so Math.Min selects index 3; any other index selects the device that
            ' followed the deleted one.
            Dim i As Integer = TreeView.SelectedNode.Index
            dataLoad()
            If TreeView.Nodes.Count > 0 Then TreeView.SelectedNode = TreeView.Nodes(Math.Min(i, TreeView.Nodes.Count - 1))
        End If
    End Sub

    Private Sub Salva()
        ' The checks run in order and stop at the first failure, so only one message is shown.
        If txtid.Text = "" Then
            MsgBox(dd("ID_MSGDEV0008"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If txtid.Text.IndexOf("'") >= 0 Then
            MsgBox(dd("ID_MSGDEV0009"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If txtDescrizione.Text = "" Then
            MsgBox(dd("ID_MSGDEV0010"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If cmbDriver.SelectedIndex < 0 Then
            MsgBox(dd("ID_MSGDEV0015"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The numeric fields may be left empty; when filled they must be whole numbers.
        Dim Numerici() As TextBox = {txtIPPort, txtComPort, txtComBaudRate, txtTimeout, txtRetry, txtDelay, txtPollingInterval}
        Dim Messaggi() As String = {"ID_MSGDEV0014", "ID_MSGDEV0016", "ID_MSGDEV0017", "ID_MSGDEV0018", "ID_MSGDEV0019", "ID_MSGDEV0020", "ID_MSGDEV0021"}
        For i As Integer = 0 To Numerici.Length - 1
            ' Numerici and Messaggi are parallel: each message belongs to the box at the same
            ' index. For example "" and "12" pass, while "1.5" or "abc" stop the save.
            If Numerici(i).Text <> "" And Not Integer.TryParse(Numerici(i).Text, 0) Then
                MsgBox(dd(Messaggi(i)), MsgBoxStyle.Critical)
                Exit Sub
            End If
        Next

        Dim tipo As String = NullToString(CType(cmbDriver.SelectedItem, DataRowView)("DRIVERTYPE"))
        ' The order matches the ? placeholders of both statements; ID is last, so it fills the
        ' last INSERT column and the UPDATE's WHERE ID.
        Dim valori() As Object = {txtDescrizione.Text, cmbDriver.SelectedValue, tipo, txtNotes.Text, txtIPAddress.Text, txtIPPort.Text, txtComPort.Text,
                                  txtComBaudRate.Text, cmbComParity.Text, txtComDataBits.Text, txtComStopBits.Text, If(chkNotActive.Checked, "1", "0"),
                                  txtPollingInterval.Text, txtTimeout.Text, txtRetry.Text, txtDelay.Text, txtid.Text}
        If FlagNuovo Then
            ' The duplicate check runs only for a new device; an UPDATE keeps the id it has.
            Dim cmd = cu.GetCommand()
            cmd.CommandText = "SELECT COUNT(*) FROM TBL_DEVICES WHERE ID = @ID"
            cmd.Parameters.AddWithValue("@ID", txtid.Text)
            If CInt(cmd.ExecuteScalar()) > 0 Then
                MsgBox(dd("ID_MSGDEV0023"), MsgBoxStyle.Critical, Moduloapplicazione)
                Exit Sub
            End If
            cu.execQueryVar("INSERT INTO TBL_DEVICES (DESCRIPTION,DRIVERID,PLCPROTOCOLTYPE,NOTES,IPADDRESS,IPPORT,COMPORT,COMBAUDRATE,COMPARITY,COMDATABITS,COMSTOPBITS,NOTACTIVE,POLLINGINTERVAL,TIMEOUT,RETRY,DELAY,ID) " &
                            "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", valori)
        Else
            cu.execQueryVar("UPDATE TBL_DEVICES SET DESCRIPTION=?,DRIVERID=?,PLCPROTOCOLTYPE=?,NOTES=?,IPADDRESS=?,IPPORT=?,COMPORT=?,COMBAUDRATE=?,COMPARITY=?," &
                            "COMDATABITS=?,COMSTOPBITS=?,NOTACTIVE=?,POLLINGINTERVAL=?,TIMEOUT=?,RETRY=?,DELAY=? WHERE ID=?", valori)
        End If

        ' Kept before dataLoad, because PulisciCampi empties txtid.
        Dim id As String = txtid.Text
        dataLoad()
        For Each nd As TreeNode In TreeView.Nodes
            ' Selecting the saved device raises AfterSelect, which shows it as it is now stored.
            If nd.Tag = id Then TreeView.SelectedNode = nd
        Next
        MsgBox(dd("ID_MSGDEV0024", id))
    End Sub

    Private Sub Campo_Modificato(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescrizione.TextChanged, cmbDriver.SelectedIndexChanged,
            txtIPAddress.TextChanged, txtIPPort.TextChanged, txtComPort.TextChanged, txtComBaudRate.TextChanged, cmbComParity.TextChanged,
            txtComDataBits.TextChanged, txtComStopBits.TextChanged, txtPollingInterval.TextChanged, txtTimeout.TextChanged, txtRetry.TextChanged,
            txtDelay.TextChanged, chkNotActive.CheckedChanged, txtNotes.TextChanged
        ' Any change of a detail field made by the user marks the record as modified.
        If Not Caricamento Then DatiModificati = True
    End Sub
End Class
