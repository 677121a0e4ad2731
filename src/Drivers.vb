''' <summary>
''' Maintains the driver records in TBL_DRIVERDESC through a tree of existing drivers and a detail
''' panel for the selected one. Loading fills a DataSet, builds one tree node per row, and selecting
''' a node copies that row into the controls. The toolbar drives the rest: Nuovo clears the panel
''' and enters insert mode, Salva validates and writes an INSERT or UPDATE, Cancella deletes, and
''' each of these reloads the tree afterwards. The shared flags FlagNuovo, DatiModificati and
''' SalvataggioInCorso keep that cycle consistent and trigger the prompts before changing selection
''' or closing, while StatoBarra switches the toolbar between browsing, empty and insert states.
''' </summary>
Public Class Drivers

    ''' <summary>
    ''' Never read or written by any code in this class.
    ''' </summary>
    Dim buttonList(8)

    ''' <summary>
    ''' Holds the rows of Tbl_DriverDesc read by dataLoad, in the same order as the tree nodes, so
    ''' AggiornaRecord and the cancel branch can find a node's row.
    ''' </summary>
    Dim dsModem As New DataSet

    '---------------------------------------------------------------------------------------------
    'Variabili Di Istanza
    Dim onNew As Integer = -1     'Form in fase di agg
    Dim FlagNuovo As Boolean      'Nuovo inserimento

    ''' <summary>
    ''' Set when focus leaves the tree and cleared by a save or a confirmed cancel; while set,
    ''' changing selection or closing the form asks for confirmation first.
    ''' </summary>
    Dim DatiModificati As Boolean = False

    ''' <summary>
    ''' True only while Salva runs, so the reselection Salva performs after reloading the tree does
    ''' not raise the unsaved-changes prompt.
    ''' </summary>
    Dim SalvataggioInCorso As Boolean = False

    Private stile As New Stile

    '---------------------------------------------------------------------------------------------
    'Stati ScorreRecord
    Private Enum Statob
        ScorreRecord = 0
        Norecord = 1
        Nuovo = 2
        Categorie_NoCat = 3
        Abilita = 4
        Disabilita = 5
    End Enum

    Private Sub Drivers_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An MDI parent that is closing is not stopped here; any other close with pending changes
        ' asks, and answering No keeps the form open.
        If Not e.CloseReason = CloseReason.MdiFormClosing AndAlso DatiModificati Then
            If MsgBox(dd("ID_MSGDRV0016", txtid.Text), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ToolBarButton1.ToolTipText = (dd("ID_MSGDRV0018"))
        ToolBarButton2.ToolTipText = (dd("ID_MSGDRV0020"))
        ToolBarButton3.ToolTipText = (dd("ID_MSGDRV0022"))
        ToolBarButton4.ToolTipText = (dd("ID_MSGDRV0024"))
        ToolBarButton6.ToolTipText = (dd("ID_MSGDRV0026"))
        GroupBoxDettaglio.Text = (dd("ID_MSGDRV0027"))
        Label9.Text = (dd("ID_MSGDRV0028"))
        Label6.Text = (dd("ID_MSGDRV0029"))
        Label5.Text = (dd("ID_MSGDRV0030"))
        Label4.Text = (dd("ID_MSGDRV0031"))
        Label3.Text = (dd("ID_MSGDRV0032"))
        Label2.Text = (dd("ID_MSGDRV0033"))
        Label1.Text = (dd("ID_MSGDRV0034"))
        lblUserName.Text = (dd("ID_MSGDRV0036"))
        GroupBoxElencoUtenti.Text = (dd("ID_MSGDRV0037"))
        Label8.Text = (dd("ID_MSGDRV0038"))
        ' The key-based texts for the captions and tooltips are set before anything else, so later
        ' steps only deal with data and state.
        Me.Text = dd("ID_MSGDRV0039")
        btnOrderName.Text = dd("ID_MSGDRV0040")
        btnOrderType.Text = dd("ID_MSGDRV0041")

        Me.BackColor = stile.WindowBackColor
        Me.GroupBoxDettaglio.BackColor = stile.WindowBackColor
        GroupBoxElencoUtenti.BackColor = stile.WindowBackColor

        Me.Font = FontDefault

        ' In HMI mode the address is fixed to the loopback and locked, so a driver added there
        ' always points to the local machine.
        If operatingMode = OperatingModes.HMI Then
            txtIPAddress.Text = "127.0.0.1"
            txtIPAddress.Enabled = False
        End If

        ' The driver types have to be loaded before dataLoad, because AggiornaRecord chooses the
        ' combo item by its DRIVERTYPE value.
        CaricaDrivers()

        cmbLogLevel.Items.Add("Error")
        cmbLogLevel.Items.Add("Info")
        cmbLogLevel.Items.Add("Event")
        cmbLogLevel.Items.Add("Debug")

        FlagNuovo = False

        StatoBarra(ToolBar, 0)

        ' Setting Checked raises btnOrderName_CheckedChanged when the value actually changes,
        ' which reloads the type list sorted by name.
        btnOrderName.Checked = True

        dataLoad()
        ' Choosing the first node fires AfterSelect, which fills the detail panel through
        ' AggiornaRecord.
        If TreeView.Nodes.Count > 0 Then
            TreeView.SelectedNode = TreeView.Nodes.Item(0)
        End If
        GroupBoxElencoUtenti.Width = 225

    End Sub
    Private dsDriverType As New DataSet
    ''' <summary>
    ''' Refills the driver-type combo from TBL_DRIVERTYPE for the current platform, sorted either by
    ''' description or by DriverOrder, and in the second case adds separator rows between groups.
    ''' </summary>
    Sub CaricaDrivers()

        Dim row As DataRow
        Dim whereClause As String

        dsDriverType.Tables.Clear()

        ' Any platform that is neither Windows nor Raspberry keeps the always-true filter and gets
        ' every type.
        whereClause = " WHERE 1=1 "

        If Platforma = Platform.Windows Then
            whereClause = " WHERE WIN = 1 "
        ElseIf Platforma = Platform.Raspberry Then
            whereClause = " WHERE RPI = 1 "
        End If

        Try
            If (btnOrderName.Checked) Then
                cu.readQuery("SELECT * FROM TBL_DRIVERTYPE " & whereClause & " ORDER BY DRIVERDESCRIPTION", dsDriverType)
            Else
                cu.readQuery("SELECT * FROM TBL_DRIVERTYPE " & whereClause & " ORDER BY DRIVERORDER,DRIVERDESCRIPTION", dsDriverType)
            End If
        Catch ex As Exception
            whereClause = " "
            If (btnOrderName.Checked) Then
                cu.readQuery("SELECT * FROM TBL_DRIVERTYPE " & whereClause & " ORDER BY DRIVERDESCRIPTION", dsDriverType)
            Else
                cu.readQuery("SELECT * FROM TBL_DRIVERTYPE " & whereClause & " ORDER BY DRIVERORDER,DRIVERDESCRIPTION", dsDriverType)
            End If
        End Try

        For Each row In dsDriverType.Tables(0).Rows
            ' The stored description is overwritten with the text dd gives for "ID_TIPDRV"
            ' followed by the type, and the combo shows that text.
            row("driverdescription") = dd("ID_TIPDRV" & row("drivertype").ToString)
        Next

        ' se ordinato per tipo elimino ripetizione
        If (btnOrderType.Checked) Then
            ' The first row is read without checking for an empty table, so at least one type row
            ' has to come back when sorting by type.
            Dim lastOrder As String = dsDriverType.Tables(0).Rows(0).Item("DriverOrder") ' salvo il primo valore
            Dim idx As Integer
            Dim newrow As DataRow
            Do While idx < dsDriverType.Tables(0).Rows.Count

                If (Not IsDBNull(dsDriverType.Tables(0).Rows(idx).Item("DriverOrder"))) Then
                    If (lastOrder <> dsDriverType.Tables(0).Rows(idx).Item("DriverOrder")) Then
                        lastOrder = dsDriverType.Tables(0).Rows(idx).Item("DriverOrder")
                        newrow = dsDriverType.Tables(0).NewRow
                        newrow("drivertype") = "0"
                        newrow("driverdescription") = "--------"
                        ' After InsertAt the row that triggered the separator moves to idx+1, and
                        ' the next pass reaches it with lastOrder already matching, so it gets
                        ' only one separator.
                        dsDriverType.Tables(0).Rows.InsertAt(newrow, idx)
                    End If
                End If

                ' Rows whose DriverOrder is DBNull never add a separator and do not change
                ' lastOrder.
                idx += 1
            Loop
        End If

        cmbDriverType.DataSource = dsDriverType.Tables(0)
        cmbDriverType.DisplayMember = "DRIVERDESCRIPTION"
        cmbDriverType.ValueMember = "DRIVERTYPE"

    End Sub

    ''' <summary>
    ''' Handles the older Closing event: during an insert, closing asks for confirmation and
    ''' answering No cancels the close.
    ''' </summary>
    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        e.Cancel = False
        If FlagNuovo Then
            If MsgBox(dd("ID_MSGDRV0001"), MsgBoxStyle.YesNo) = MsgBoxResult.No Then e.Cancel = True : Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from Tbl_DriverDesc ordered by ProcessName, clears the panel and leaves
    ''' insert mode; the tree node at each index matches the dsModem row at that index.
    ''' </summary>
    Private Sub dataLoad()
        Dim index As Integer

        PulisciCampi()
        ' Clear removes the rows but keeps the table, so readQuery fills the same Tables(0) that
        ' other methods read.
        dsModem.Clear()

        ' The selection is cleared before the nodes are removed, and after the reload callers pick
        ' the node to select themselves.
        TreeView.SelectedNode = Nothing
        TreeView.Nodes.Clear()

        FlagNuovo = False
        cu.readQuery("SELECT * FROM Tbl_DriverDesc ORDER BY ProcessName", dsModem)
        If dsModem.Tables.Item(0).Rows.Count > 0 Then
            'Con più elementi
            TreeView.BeginUpdate()
            For index = 0 To dsModem.Tables(0).Rows.Count - 1
                ' Node text is "ID - ProcessName". AggiornaRecord and Salva read the id back as
                ' the text before the first " - ", so "12 - Pump" gives "12".
                TreeView.Nodes.Insert(index, New TreeNode(dsModem.Tables(0).Rows(index)("ID") & " - " & dsModem.Tables(0).Rows(index)("ProcessName")))
            Next
            TreeView.EndUpdate()
            StatoBarra(ToolBar, Statob.ScorreRecord)  'ToolBar
        Else
            StatoBarra(ToolBar, Statob.Norecord)
        End If

        ' Sorting the type list is only enabled in insert mode; Nuovo enables it and every reload
        ' disables it.
        btnOrderName.Enabled = False
        btnOrderType.Enabled = False

    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        AggiornaRecord()
    End Sub

    ''' <summary>
    ''' Copies the row of the selected node into the controls, matching the id text before " - "
    ''' against the id column without regard to case.
    ''' </summary>
    Private Sub AggiornaRecord()
        ' Any statement that throws is skipped and execution continues at the next one, so a
        ' missing node or column leaves those fields blank instead of raising an error.
        On Error Resume Next
        Dim rows As DataRow
        Dim rowsCont As Integer
        Dim carattere As String
        PulisciCampi()

        ' The id is read-only while browsing, because it is the key the UPDATE in Salva uses.
        txtid.Enabled = False

        rowsCont = 0
        For Each rows In dsModem.Tables(0).Rows
            carattere = UCase(Mid(TreeView.SelectedNode.Text, 1, InStr(TreeView.SelectedNode.Text, " - ") - 1))
            If carattere = UCase(rows("id")) Then
                Exit For
            End If
            ' When no row matches, rowsCont ends up equal to the row count, and reading Rows at
            ' that index throws, which On Error Resume Next skips.
            rowsCont = rowsCont + 1
        Next

        With dsModem.Tables(0).Rows(rowsCont)

            If Not IsDBNull(.Item("id")) Then txtid.Text = .Item("id")
            If Not IsDBNull(.Item("ProcessName")) Then txtProcessName.Text = .Item("ProcessName")
            If Not IsDBNull(.Item("DriverType")) Then cmbDriverType.SelectedValue = .Item("DriverType")
            ' The type stays locked for existing drivers; only Nuovo enables it.
            cmbDriverType.Enabled = False
            If Not IsDBNull(.Item("IPaddress")) Then txtIPAddress.Text = .Item("IPaddress")
            If Not IsDBNull(.Item("Port")) Then txtIPPort.Text = .Item("Port")
            If Not IsDBNull(.Item("ManuallyStarted")) Then
                If .Item("ManuallyStarted") = 1 Then
                    chkStartManually.Checked = True
                End If
            End If
            If Not IsDBNull(.Item("NotActive")) Then
                If .Item("NotActive") = 1 Then
                    chkNotActive.Checked = True
                End If
                ' In SCS plant mode, drivers of type 6 or 19 get a read-only Not Active flag,
                ' which matches the rule cmbDriverType_SelectedIndexChanged applies to new
                ' drivers.
                chkNotActive.Enabled = True
                If plantMode = PlantModes.PLCSCADA_SCS Then
                    If cmbDriverType.SelectedValue = "6" Or cmbDriverType.SelectedValue = "19" Then
                        chkNotActive.Enabled = False
                    End If
                End If
            End If

            ' Stored log levels are 0 Error, 2 Event, 6 Debug, and every other value shows Info;
            ' Salva writes Info back as 1, so the two conversions match.
            Select Case .Item("LogLevel")
                Case 0
                    cmbLogLevel.SelectedItem = "Error"
                Case 2
                    cmbLogLevel.SelectedItem = "Event"
                Case 6
                    cmbLogLevel.SelectedItem = "Debug"
                Case Else
                    cmbLogLevel.SelectedItem = "Info"
            End Select

            If Not IsDBNull(.Item("Note")) Then txtNotes.Text = .Item("Note")
        End With

    End Sub

    ''' <summary>
    ''' Puts the form into insert mode: clears the panel, disables the tree, unlocks id and type,
    ''' and proposes the next free port.
    ''' </summary>
    Private Sub Nuovo()
        Dim DsTmp As New DataSet
        Dim lQuery As String

        Try

            lQuery = "SELECT d.* FROM TBL_DRIVERDESC d " & _
            "LEFT JOIN TBL_DRIVERTYPE t ON d.DRIVERTYPE=t.DRIVERTYPE WHERE COALESCE(DRIVERFAMILY,0) NOT IN (2) "

            ' When the limit is reached this only warns; Salva is the method that blocks the
            ' insert.
            If cu.readQuery(lQuery, DsTmp) >= MaxProcess Then
                MsgBox(String.Format(dd("ID_MSGDRV0002"), Environment.NewLine), MsgBoxStyle.Information)
            End If

            PulisciCampi()
            FlagNuovo = True
            btnOrderName.Enabled = True
            btnOrderType.Enabled = True
            ' Only Save and the button at index 1 stay enabled until Salva or Annulla leaves
            ' insert mode.
            StatoBarra(ToolBar, 2)

            TreeView.SelectedNode = Nothing
            ' The tree stays disabled until a save or a confirmed cancel, so the selection cannot
            ' change halfway through an insert.
            TreeView.Enabled = False

            If operatingMode = 0 Then
                txtIPAddress.Text = "127.0.0.1"
            End If

            cmbDriverType.Enabled = True

            Dim rs As New DataSet
            ' The proposed port is one above the highest port in use, or 9000 when the table is
            ' empty; with a highest port of 9003, 9004 is proposed.
            lQuery = "SELECT (1+COALESCE(MAX(PORT), 8999)) MP FROM TBL_DRIVERDESC"
            cu.readQuery(lQuery, rs)
            If (rs.Tables(0).Rows.Count > 0) Then
                txtIPPort.Text = rs.Tables(0).Rows(0)("MP").ToString
            End If

            txtid.Enabled = True
            txtid.Focus()

        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical, Moduloapplicazione)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected driver, reloads, and selects the node at the same position, or the new
    ''' last node if the deleted one was last.
    ''' </summary>
    Private Sub Cancella()
        If Not IsNothing(TreeView.SelectedNode) Then
            If MsgBox(dd("ID_MSGDRV0003", txtid.Text), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Moduloapplicazione) = MsgBoxResult.Yes Then
                Call DeleteDriverRecursive(txtid.Text)
                FlagNuovo = False
                Dim i As Integer = TreeView.SelectedNode.Index ' salvo i indice selezionato
                dataLoad()
                If TreeView.Nodes.Count > 0 Then
                    ' Example: deleting index 4 of five nodes leaves four, so i is clamped to 3.
                    If (i >= TreeView.Nodes.Count) Then i = TreeView.Nodes.Count - 1
                    TreeView.SelectedNode = TreeView.Nodes.Item(i)
                End If
            End If
        Else
            MsgBox(dd("ID_MSGDRV0004"), MsgBoxStyle.Exclamation, Moduloapplicazione)
        End If
        StatoBarra(ToolBar, Statob.ScorreRecord)
    End Sub

    ''' <summary>
    ''' Validates the panel and writes it as an INSERT or an UPDATE of TBL_DRIVERDESC, then reloads
    ''' the tree and reselects the saved driver; any failed check shows a message and returns
    ''' without writing.
    ''' </summary>
    Private Sub Salva()
        Dim lQuery As String
        Dim maxModem As Double
        Dim maxModemIntero As Integer
        Dim j As Integer
        Dim lQueryinsert As String
        Dim driverFamily As Integer
        Dim NotActive As Integer
        Dim logLevel As Integer

        Dim dsFam As New DataSet
        lQuery = "SELECT d.DRIVERTYPE, t.DRIVERFAMILY FROM TBL_DRIVERDESC d " & _
        "LEFT JOIN TBL_DRIVERTYPE t ON d.DRIVERTYPE=t.DRIVERTYPE WHERE COALESCE(DRIVERFAMILY,0) NOT IN (2)"
        ' The count query leaves out drivers whose type family is 2, so those drivers never count
        ' toward MaxProcess.
        Dim nDrivers As Integer = cu.readQuery(lQuery, dsFam)

        If FlagNuovo Then
            'Aggiungi nuovo
            If nDrivers >= MaxProcess Then
                Dim tipoPresente As Boolean = True
                For Each row As DataRow In dsDriverType.Tables(0).Rows
                    If row("DRIVERTYPE").ToString = cmbDriverType.SelectedValue.ToString AndAlso row("DRIVERFAMILY").ToString <> "2" Then
                        tipoPresente = False
                        Exit For
                    End If
                Next
                If Not tipoPresente Then
                    MsgBox(String.Format(dd("ID_MSGDRV0005"), Environment.NewLine), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            End If
        Else
            ' An edited driver is already part of the count, so editing is blocked only when the
            ' count is above the limit, not when it equals it.
            If nDrivers > MaxProcess Then
                MsgBox(String.Format(dd("ID_MSGDRV0005"), Environment.NewLine), MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        If txtid.Text = vbNullString Then
            ErrorProvider.SetError(txtid, "'Id' obbligatorio")
            MsgBox(dd("ID_MSGDRV0006"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            Dim i As String = txtid.Text.ToString
            ' A single quote in the id is rejected, because the id goes into the SQL text without
            ' Escape.
            If i.IndexOf("'") >= 0 Then
                MsgBox(dd("ID_MSGDRV0007"), MsgBoxStyle.Critical)
                Exit Sub
            Else
                ErrorProvider.SetError(txtid, "")
            End If

        End If

        If txtProcessName.Text = vbNullString Then
            ErrorProvider.SetError(txtProcessName, "'Nome' obbligatorio")
            MsgBox(dd("ID_MSGDRV0008"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            ErrorProvider.SetError(txtProcessName, "")
        End If

        If txtIPAddress.Text = vbNullString Then
            ErrorProvider.SetError(txtIPAddress, "'Indirizzo IP' obbligatorio")
            MsgBox(dd("ID_MSGDRV0009"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            ErrorProvider.SetError(txtIPAddress, "")
        End If

        If txtIPPort.Text = vbNullString Then
            ErrorProvider.SetError(txtIPPort, "'Porta IP' obbligatoria")
            MsgBox(dd("ID_MSGDRV0010"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            ErrorProvider.SetError(txtIPPort, "")
        End If

        ' A type is required only when the driver is not started manually.
        If Not chkStartManually.Checked Then
            If cmbDriverType.Text = vbNullString Then
                ErrorProvider.SetError(cmbDriverType, "Selezionare un tipo driver")
                MsgBox(dd("ID_MSGDRV0011"), MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        If Not (IsNumeric(txtIPPort.Text)) Then
            ErrorProvider.SetError(txtIPPort, "'Porta IP' non valida")
            MsgBox(dd("ID_MSGDRV0012"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            ErrorProvider.SetError(txtIPPort, "")
        End If
        ' The port is converted once to Double and once to Integer, with different separator
        ' replacements; the save continues only when the two values are equal, so a value that is
        ' not a whole number is refused.
        maxModem = Double.Parse(Replace(txtIPPort.Text, ".", ","))
        maxModemIntero = Replace(txtIPPort.Text, ",", ".")
        If (maxModem <> maxModemIntero) Then
            ErrorProvider.SetError(txtIPPort, "'Porta IP' non valida")
            MsgBox(dd("ID_MSGDRV0012"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            ErrorProvider.SetError(txtIPPort, "")
        End If

        If FlagNuovo Then
            Dim ds As New DataSet

            ' Before an insert the id is looked up and an existing id is refused, since the UPDATE
            ' branch uses the id as its key.
            cu.readQuery("SELECT * FROM TBL_DRIVERDESC WHERE ID ='" & txtid.Text & "'", ds)
            If ds.Tables(0).Rows.Count > 0 Then
                MsgBox(dd("ID_MSGDRV0013"), MsgBoxStyle.Critical, Moduloapplicazione)
                txtid.Focus()
                Exit Sub
            End If

        End If

        NotActive = 0
        driverFamily = 0

        If chkNotActive.Checked Then
            NotActive = 1
        End If

        If chkStartManually.Checked Then
            ' The manual-start checkbox is stored in the MANUALLYSTARTED column through this
            ' variable, as 1 or 0.
            driverFamily = 1
        End If

        logLevel = 1

        Select Case cmbLogLevel.SelectedItem
            Case "Error"
                logLevel = 0
            Case "Event"
                logLevel = 2
            Case "Debug"
                logLevel = 6
            Case Else
                logLevel = 1
        End Select

        If FlagNuovo = True Then
            lQueryinsert = "INSERT INTO TBL_DRIVERDESC (ID,PROCESSNAME,DRIVERTYPE,IPADDRESS,PORT,MANUALLYSTARTED,NOTACTIVE,NOTE,LOGLEVEL,LOGDIR) " & _
                 "VALUES(" & _
                 "'" & txtid.Text & "'," & _
                 "'" & Escape(txtProcessName.Text) & "'," & _
                 "'" & cmbDriverType.SelectedValue & "'," & _
                 "'" & Escape(txtIPAddress.Text) & "'," & _
                 "'" & txtIPPort.Text & "'," & _
                 "'" & driverFamily & "'," & _
                 "'" & NotActive & "'," & _
                 "'" & Escape(txtNotes.Text) & "'," & _
                 "'" & logLevel & "'," & _
                 "'" & "Log" & "'" & ")"

            Call cu.execQuery(lQueryinsert)

            ' The id is copied before dataLoad because dataLoad clears the panel through
            ' PulisciCampi.
            Dim Isave_SelectedNodX = txtid.Text
            FlagNuovo = False   'Disattiva insert mode

            btnOrderName.Enabled = False
            btnOrderType.Enabled = False

            TreeView.Enabled = True
            Call dataLoad()
            ' The new node is found by comparing the text before " - " with the saved id, using
            ' the same format dataLoad uses for node text.
            For j = 0 To TreeView.Nodes.Count - 1
                If Mid(TreeView.Nodes(j).Text, 1, InStr(TreeView.Nodes(j).Text, " - ") - 1) = Isave_SelectedNodX Then
                    TreeView.SelectedNode = TreeView.Nodes(j)
                    Exit For
                End If
            Next
        Else
            ' Modifica
            Dim sQuery2 As String, Istore As Integer
            sQuery2 = "UPDATE TBL_DRIVERDESC SET PROCESSNAME='" & Escape(txtProcessName.Text) & "'," & _
                                              "DRIVERTYPE='" & cmbDriverType.SelectedValue & "'," & _
                                              "IPADDRESS='" & Escape(txtIPAddress.Text) & "'," & _
                                              "PORT='" & txtIPPort.Text & "'," & _
                                              "MANUALLYSTARTED='" & driverFamily & "'," & _
                                              "NOTACTIVE='" & NotActive & "'," & _
                                              "LOGLEVEL='" & logLevel & "'," & _
                                              "NOTE='" & Escape(txtNotes.Text) & "' " & _
                                              " WHERE ID='" & txtid.Text & "'"

            Call cu.execQuery(sQuery2)

            ' The id is saved before the reload for the same reason as in the insert branch, so
            ' the edited driver can be selected again.
            Dim Isave_Id As String = txtid.Text
            dataLoad()
            For Istore = 0 To TreeView.Nodes.Count - 1
                If Mid(TreeView.Nodes(Istore).Text, 1, InStr(TreeView.Nodes(Istore).Text, " - ") - 1) = Isave_Id Then
                    TreeView.SelectedNode = TreeView.Nodes(Istore)
                    Exit For
                End If
            Next

        End If

        txtid.Enabled = False
        DatiModificati = False

        ErrorProvider.Clear()

        ' By the time this runs, reselecting the node has refilled txtid through AggiornaRecord,
        ' so the message shows the saved id.
        MsgBox(dd("ID_MSGDRV0014", txtid.Text))
    End Sub

    ''' <summary>
    ''' Sets the toolbar buttons by position for state 0 (browsing: all but index 2), 1 (no records:
    ''' only 0 and 5, detail panel disabled) or 2 (insert: only 1 and 2); the return value is never
    ''' set.
    ''' </summary>
    Private Function StatoBarra(ByVal ActiveToolBar As ToolBar, ByVal Stato As Byte) As Object
        ' The detail panel is enabled first, and only state 1 disables it again.
        GroupBoxDettaglio.Enabled = True
        Select Case Stato
            Case 0
                For i As Integer = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = True
                Next
                ActiveToolBar.Buttons(2).Enabled = False
            Case 1
                For i As Integer = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = False
                Next
                ActiveToolBar.Buttons(0).Enabled = True
                ActiveToolBar.Buttons(5).Enabled = True
                GroupBoxDettaglio.Enabled = False
            Case 2
                For i As Integer = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = False
                Next
                ActiveToolBar.Buttons(1).Enabled = True
                ActiveToolBar.Buttons(2).Enabled = True
        End Select
    End Function

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        ' Buttons are told apart by their Tag, compared in upper case.
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "ELIMINA"
                Cancella()
            Case "SALVA"
                ' SalvataggioInCorso surrounds the save so the reselection inside Salva does not
                ' ask about unsaved changes.
                SalvataggioInCorso = True
                Salva()
                SalvataggioInCorso = False
            Case "ANNULLA"
                ' A confirmed cancel leaves insert mode, re-enables the tree and shows the first
                ' driver again, or the empty state when there are no rows.
                If MsgBox(dd("ID_MSGDRV0015"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                    FlagNuovo = False
                    DatiModificati = False
                    TreeView.Enabled = True
                    If dsModem.Tables(0).Rows.Count > 0 Then
                        TreeView.SelectedNode = TreeView.Nodes(0)
                        AggiornaRecord()
                        StatoBarra(ToolBar, Statob.ScorreRecord)
                    Else
                        StatoBarra(ToolBar, Statob.Norecord)
                    End If
                    btnOrderName.Enabled = False
                    btnOrderType.Enabled = False
                End If
            Case "ESCI"
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Empties every detail field; the log level combo is left unchanged, and AggiornaRecord sets
    ''' it for each record.
    ''' </summary>
    Private Sub PulisciCampi()
        chkStartManually.Checked = False
        chkNotActive.Checked = False
        txtid.Text = ""
        txtProcessName.Text = Nothing
        cmbDriverType.SelectedIndex = -1
        txtIPAddress.Text = ""
        txtIPPort.Text = ""
        txtNotes.Text = ""
    End Sub

    Private Sub passButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each checked or unchecked node updates the enabled column of Tbl_Users for the username
    ''' equal to the node text.
    ''' </summary>
    Private Sub TreeView_AfterCheck1(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterCheck
        If UCase(e.Node.Text) <> "ADMINISTRATOR" Then
            If e.Node.Checked Then
                cu.execQuery("UPDATE Tbl_Users SET enabled='1' WHERE username='" & Escape(e.Node.Text) & "'")
            Else
                cu.execQuery("UPDATE Tbl_Users SET enabled='0' WHERE username='" & Escape(e.Node.Text) & "'")
            End If
        ElseIf Not e.Node.Checked Then
            e.Node.Checked = True
            MsgBox("Can't disable system user!", MsgBoxStyle.Information, Moduloapplicazione)
        End If
    End Sub

    Private Sub GroupBoxDettaglio_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBoxDettaglio.Enter

    End Sub

    ''' <summary>
    ''' Leaving the tree counts as a possible edit, so the next selection change or close asks for
    ''' confirmation.
    ''' </summary>
    Private Sub TreeView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView.Leave
        DatiModificati = True
    End Sub

    Private Sub TreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView.BeforeSelect
        ' The prompt is skipped while Salva is running; answering No cancels the selection change
        ' and keeps the current record.
        If DatiModificati And Not SalvataggioInCorso Then
            If MsgBox(dd("ID_MSGDRV0016", txtid.Text), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                DatiModificati = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub cmbDriverType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDriverType.SelectedIndexChanged
        If cmbDriverType.SelectedItem IsNot Nothing Then
            ' Type "0" marks the separator rows added by CaricaDrivers, so selecting one moves to
            ' the next item, which is the first type of that group.
            If cmbDriverType.SelectedValue.ToString = "0" Then
                cmbDriverType.SelectedIndex += 1
            End If
            ' The IP address can only be edited for type 19; every other type locks the field.
            If cmbDriverType.SelectedValue.ToString = "19" Then
                txtIPAddress.Enabled = True
            Else
                txtIPAddress.Enabled = False
            End If
            If FlagNuovo Then
                chkNotActive.Checked = False
                chkNotActive.Enabled = True
                ' For a new driver in SCS plant mode, types 6 and 19 are forced to Not Active and
                ' the checkbox is locked.
                If plantMode = PlantModes.PLCSCADA_SCS AndAlso (cmbDriverType.SelectedValue.ToString = "6" Or cmbDriverType.SelectedValue.ToString = "19") Then
                    chkNotActive.Checked = True
                    chkNotActive.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the sort choice reloads the type list in the new order.
    ''' </summary>
    Private Sub btnOrderName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderName.CheckedChanged
        CaricaDrivers()
    End Sub
End Class
