' Edits the event rules of each tag: a tree lists the rows of tbl_tags, and a grid shows the
' tbl_eventrules rows of the selected tag, with action and operator picked from combo lists loaded
' once from tbl_eventactions and tbl_rulesoperators. Selecting a node runs AggiornaRecord, which
' calls LoadRules to fill the grid, and saving replaces all rules of that tag with the grid rows.
' Combo cells hold list positions, so htAzioni and htOperatori turn database IDs into positions on
' load, and the dataset rows turn positions back into IDs on save. The flags DatiModificati,
' FlagNuovo and SalvataggioInCorso decide when changing tag, closing or cancelling asks the user
' first.
Imports ZenleLin.Globali
Imports FarPoint.Win.Spread
Imports System.Text.RegularExpressions

Partial Public Class NotificheRegole
    ''' <summary>
    ''' Members follow the grid's column order.
    ''' </summary>
    Enum ECol
        RuleId
        RuleAction
        Ruleoperator
        RuleValue
        AlarmDescription
        AlarmAuto
        btnDelete
    End Enum
    Private Enum Statob
        ScorreRecord = 0
        Norecord = 1
        Nuovo = 2
        Categorie_NoCat = 3
        Abilita = 4
        Disabilita = 5
    End Enum
    Dim buttonList(8) As Object
    ''' <summary>
    ''' Holds the tbl_tags rows behind the tree nodes; dataLoad clears its tables before each read,
    ''' so Tables(0) is the latest result.
    ''' </summary>
    Dim dsModem As New DataSet
    Dim onNew As Integer = -1

    ''' <summary>
    ''' Set by Nuovo and cleared by the cancel button; while true, closing the form asks for
    ''' confirmation.
    ''' </summary>
    Dim FlagNuovo As Boolean
    ''' <summary>
    ''' Marks the grid as changed; it is checked before changing tag or closing, reset by Salva and
    ''' by a Yes in TreeView_BeforeSelect, and set whenever focus leaves the tree.
    ''' </summary>
    Dim DatiModificati As Boolean = False
    ''' <summary>
    ''' Raised only around the Salva call, so that TreeView_BeforeSelect does not prompt while
    ''' saving.
    ''' </summary>
    Dim SalvataggioInCorso As Boolean = False
    ''' <summary>
    ''' Extra SQL text placed between the table name and the order by of the tag query; Button1 and
    ''' Button2 set it, and the cancel button reuses it.
    ''' </summary>
    Dim Filtro As String = ""
    Dim dsdrv As New DataSet
    Dim indirizzoIP_text As String = "Indirizzo IP"
    Dim indirizzo_text As String = "Indirizzo"
    Dim descEmail As String = "E-Mail"
    Dim descSms As String = "Sms"
    Dim descLog As String = "Log"
    Dim htDest As New Hashtable
    Dim htDestElenco As New Hashtable
    Private LastDeviceIndex As Integer = -1
    Private loading As Boolean = True
    ''' <summary>
    ''' Maps an action ID, as a string, to the position of that action in dsazioni and in the action
    ''' combo, also stored as a string.
    ''' </summary>
    Dim htAzioni As New Hashtable
    ''' <summary>
    ''' Same mapping as htAzioni, for operator IDs and positions in dsoperatori.
    ''' </summary>
    Dim htOperatori As New Hashtable
    ''' <summary>
    ''' Row order here must match the combo item order, because Salva reads a row of this table by
    ''' the combo position.
    ''' </summary>
    Dim dsazioni As New DataSet
    Dim dsoperatori As New DataSet
    Dim stileCorrente As New Stile

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        'Colori delle celle abilitate e disabilitate della griglia
        GridColorEnabled = Color.White
        ' Read by AggiornaRigaPerTipoAzione and AggiornaRigaPerOperatore to colour cells as they
        ' are unlocked or locked.
        GridColorDisabled = Color.Beige
    End Sub

    Private Sub Devices_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' When the MDI parent is closing, the form closes without asking.
        If e.CloseReason <> CloseReason.MdiFormClosing Then
            ' The form stays open only if there are unsaved changes and the user answers No.
            If DatiModificati Then
                If MsgBox(dd("ID_MSGRAZ0015", TreeView.SelectedNode.Tag), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        End If

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = dd("ID_MSGRAZ0001")

        Me.ToolBarButton1.ToolTipText = dd("ID_MSGRAZ0002")
        Me.ToolBarButton2.ToolTipText = dd("ID_MSGRAZ0003")
        Me.ToolBarButton3.ToolTipText = dd("ID_MSGRAZ0004")
        Me.ToolBarButton4.ToolTipText = dd("ID_MSGRAZ0005")
        Me.ToolBarButton6.ToolTipText = dd("ID_MSGRAZ0006")

        GroupBoxDettaglio.Text = dd("ID_MSGRAZ0008")
        GroupBoxElencoUtenti.Text = dd("ID_MSGRAZ0007")
        Me.BackColor = stileCorrente.WindowBackColor
        GroupBoxDettaglio.BackColor = stileCorrente.WindowBackColor
        GroupBoxElencoUtenti.BackColor = stileCorrente.WindowBackColor

        Griglia.ActiveSheet.Columns(ECol.RuleId).Label = dd("ID_MSGRAZ0009")
        Griglia.ActiveSheet.Columns(ECol.RuleAction).Label = dd("ID_MSGRAZ0010")
        Griglia.ActiveSheet.Columns(ECol.Ruleoperator).Label = dd("ID_MSGRAZ0011")
        Griglia.ActiveSheet.Columns(ECol.RuleValue).Label = dd("ID_MSGRAZ0012")

        FlagNuovo = False
        StatoBarra(Me.ToolBar, 0)
        Dim ComboBoxCellType1 As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        ' With EditorValue.Index the cell Value is the position of the chosen item, not its text,
        ' which is why the rest of the form works with positions.
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index

        ' The combo items are built before dataLoad, because selecting the first node loads rules
        ' through htAzioni and htOperatori.
        If cu.readQuery("select * from tbl_eventactions", dsazioni) > 0 Then
            Dim x As Integer = 0
            Dim strList(dsazioni.Tables(0).Rows.Count) As String
            For Each r As DataRow In dsazioni.Tables(0).Rows
                strList(x) = r("DESCRIPTION")
                ' With duplicate IDs the first row wins, so later duplicates keep their list entry
                ' but are never chosen on load.
                If Not htAzioni.Contains(r("ID").ToString) Then
                    ' Example: if the third action row has ID 7, the key "7" maps to "2", and a
                    ' loaded rule with ACTIONID 7 shows the third combo item.
                    htAzioni.Add(r("ID").ToString, x.ToString)
                End If
                x += 1
            Next
            ComboBoxCellType1.Items = strList
        Else
            Dim strList(0) As String
            ComboBoxCellType1.Items = strList
        End If

        Griglia.ActiveSheet.Columns(ECol.RuleAction).CellType = ComboBoxCellType1

        Dim ComboBoxCellType2 As New FarPoint.Win.Spread.CellType.ComboBoxCellType
        ComboBoxCellType2.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index

        ' Ordered by id so that the combo positions stay the same between loads;
        ' ModificaTipoValore depends on positions 8 and 9.
        If cu.readQuery("select * from tbl_rulesoperators order by id", dsoperatori) > 0 Then
            Dim x As Integer = 0
            Dim strList(dsoperatori.Tables(0).Rows.Count) As String
            For Each r As DataRow In dsoperatori.Tables(0).Rows
                ' The label shown comes from GetOperatorLangDesc, while htOperatori still keys on
                ' the row ID.
                strList(x) = GetOperatorLangDesc(r("SHORTDESC"))
                If Not htOperatori.Contains(r("ID").ToString) Then
                    htOperatori.Add(r("ID").ToString, x.ToString)
                End If
                x += 1
            Next
            ComboBoxCellType2.Items = strList
        Else
            Dim strList(0) As String
            ComboBoxCellType2.Items = strList
        End If
        Griglia.ActiveSheet.Columns(ECol.Ruleoperator).CellType = ComboBoxCellType2
        dataLoad()
        ' Setting SelectedNode raises AfterSelect, which loads the rules of the first tag.
        If TreeView.Nodes.Count > 0 Then
            TreeView.SelectedNode = TreeView.Nodes(0)

        End If
        GroupBoxElencoUtenti.Width = 220

    End Sub

    Private Sub Form_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        e.Cancel = False
        ' Handled through the older Closing event, separate from the DatiModificati check in
        ' Devices_FormClosing.
        If FlagNuovo Then
            If MsgBox(dd("ID_MSGRAZ0016"), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from tbl_tags; the Filtro parameter hides the field of the same name, so
    ''' callers pass the field explicitly.
    ''' </summary>
    Private Sub dataLoad(Optional ByVal Filtro As String = "")

        ' PulisciCampi empties the tree first, so nodes are not duplicated and any selection is
        ' lost.
        PulisciCampi()
        Dim cmd As String = "select tbl_tags.* from tbl_tags " & Trim(Filtro) & " order by id"
        dsModem.Tables.Clear()
        cu.readQuery(cmd, dsModem)
        If dsModem.Tables(0).Rows.Count > 0 Then
            Dim ListItem As System.Windows.Forms.TreeNode
            TreeView.BeginUpdate()
            For i As Integer = 0 To dsModem.Tables(0).Rows.Count - 1
                ' Node text is "ID - DESCRIPTION"; the Tag keeps the raw ID, which LoadRules,
                ' Salva and the delete handlers put into their where clauses.
                ListItem = New TreeNode(dsModem.Tables(0).Rows(i)("ID") & " - " & dsModem.Tables(0).Rows(i)("DESCRIPTION"))
                ListItem.Tag = dsModem.Tables(0).Rows(i)("ID")

                ' Inserting at i keeps the tree in the id order of the query.
                TreeView.Nodes.Insert(i, ListItem)
            Next
            TreeView.EndUpdate()

        End If
        Try
            TreeView.TabIndex = 0

        Catch ex As Exception

        End Try
        loading = False


    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        AggiornaRecord()
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, any failure in this method moves on to the next statement without
    ''' a message.
    ''' </summary>
    Private Sub AggiornaRecord()
        On Error Resume Next
        If DatiModificati Then
            ' Yes drops the changes and loads the rules of the newly selected tag.
            If MsgBox(dd("ID_MSGPTI0040", TreeView.SelectedNode.Tag), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then
                LoadRules()
            Else
                ' On No, the top-level node whose Tag equals LastDeviceIndex is reselected.
                Dim ll As System.Collections.IEnumerator = TreeView.Nodes.GetEnumerator
                Do While ll.MoveNext
                    Dim tt2 As System.Windows.Forms.TreeNode = ll.Current
                    If Integer.Parse(tt2.Tag) = LastDeviceIndex Then
                        TreeView.SelectedNode = tt2
                    End If
                Loop
            End If
        Else
            If Not DatiModificati Then
                LoadRules()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Fills the grid with the rules of the selected tag, one grid row per database row, starting
    ''' at row 0.
    ''' </summary>
    Private Sub LoadRules()
        ' The final True clears only cell data, so per-cell types, locks and colours set for
        ' earlier rows stay until this method sets them again.
        Griglia.ActiveSheet.ClearRange(0, 0, Griglia.ActiveSheet.RowCount, Griglia.ActiveSheet.ColumnCount, True)
        Griglia.ActiveSheet.Columns(ECol.RuleValue).Locked = False
        Griglia.ActiveSheet.Columns(ECol.RuleValue).ResetBackColor()
        Try
            Dim ds As New DataSet
            If cu.readQuery("select * from tbl_eventrules where tagid='" & Replace(CStr(TreeView.SelectedNode.Tag), "'", "''") & "'", ds) > 0 Then
                Dim i As Integer = 0
                For Each r As DataRow In ds.Tables(0).Rows
                    If Not IsDBNull(r("ID")) Then
                        Griglia.ActiveSheet.Cells(i, ECol.RuleId).Text = r("id")
                    End If
                    If Not IsDBNull(r("ACTIONID")) Then
                        ' The stored ID becomes a combo position through htAzioni; an ID missing
                        ' from the map makes Integer.Parse throw, and the catch below stops
                        ' loading the remaining rows.
                        Griglia.ActiveSheet.Cells(i, ECol.RuleAction).Value = Integer.Parse(htAzioni(r("ACTIONID").ToString))
                    End If
                    If Not IsDBNull(r("OPERATOR")) Then
                        Griglia.ActiveSheet.Cells(i, ECol.Ruleoperator).Value = Integer.Parse(htOperatori(r("OPERATOR").ToString))
                    End If
                    ' The alarm description and auto columns are filled only when IsAlarmReady is
                    ' true; a null AUTOALRM shows as 0.
                    If IsAlarmReady Then

                        If Not IsDBNull(r("DESCRIPTION")) Then
                            Griglia.ActiveSheet.Cells(i, ECol.AlarmDescription).Value = r("DESCRIPTION").ToString
                        End If
                        If Not IsDBNull(r("AUTOALRM")) Then
                            Griglia.ActiveSheet.Cells(i, ECol.AlarmAuto).Value = Integer.Parse(r("AUTOALRM"))
                        Else
                            Griglia.ActiveSheet.Cells(i, ECol.AlarmAuto).Value = 0
                        End If
                    End If

                    ' The value cell type and locks are set before the stored value is written, so
                    ' the text is not lost when AggiornaRigaPerOperatore clears a locked value
                    ' cell.
                    ModificaTipoValore(i)
                    AggiornaRigaPerTipoAzione(i)
                    If Not IsDBNull(r("OPERATORVALUE")) Then
                        Griglia.ActiveSheet.Cells(i, ECol.RuleValue).Text = r("OPERATORVALUE")
                    End If
                    i += 1

                Next

            End If
        Catch ex As Exception
            MsgBox("Errore in caricamento regole." & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Empties the tree and disables it, so no tag can be selected while FlagNuovo is set; the
    ''' toolbar goes to state 2.
    ''' </summary>
    Private Sub Nuovo()
        PulisciCampi()
        FlagNuovo = True
        StatoBarra(Me.ToolBar, 2)
        TreeView.SelectedNode = Nothing
        TreeView.Enabled = False

    End Sub
    Private Sub Cancella()

        ' Runs only when a tag is selected; otherwise a warning is shown.
        If Not IsNothing(TreeView.SelectedNode) Then
            If MsgBox(dd("ID_MSGRAZ0017", ""), MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then
                cu.execQuery("DELETE FROM Tbl_EventRules")
                AggiornaRecord()
                MsgBox(dd("ID_MSGRAZ0014"), MsgBoxStyle.Information)
            End If
        Else
            MsgBox(dd("ID_MSGRAZ0018"), MsgBoxStyle.Exclamation, TitoloApp)
        End If

        ' Toolbar state 0 is restored whether or not anything was deleted.
        StatoBarra(Me.ToolBar, 0)
    End Sub
    Private Function NumeroGiusto(ByVal valore As String) As Boolean
        If Trim(valore) <> "" Then
            If IsNumeric(valore) Then
                Dim vald As Double
                Dim vali As Integer
                vald = Double.Parse(Replace(valore, ".", ","))
                vali = CInt(Replace(valore, ",", "."))
                If vald <> vali Then
                    Return False
                End If

            Else
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Saving replaces all rules of the selected tag: the old rows are deleted first, then one
    ''' insert is run per grid row whose action cell is not empty.
    ''' </summary>
    Private Sub Salva()


        Dim i As Integer
        Dim CountTrovati As Integer = 0
        Dim CountNonSalvati As Integer = 0
        i = 0

        Dim qry As String = ""

        If IsNothing(TreeView.SelectedNode) Then
            MsgBox(dd("ID_MSGRAZ0018"), MsgBoxStyle.Exclamation, TitoloApp)
            Exit Sub
        End If

        'Costruzione query di aggiornamento
        cu.execQuery("delete from tbl_eventrules where tagid='" & Replace(CStr(TreeView.SelectedNode.Tag), "'", "''") & "'")
        ' Scans up to the last row that has data, so rows emptied with the delete button are
        ' skipped and their rules are gone after the save.
        For y As Integer = 0 To Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)


            If Griglia.ActiveSheet.Cells(y, ECol.RuleAction).Text <> "" Then
                ' With IsAlarmReady true, the description and auto flag are written as well;
                ' otherwise only the four base columns are.
                If IsAlarmReady Then

                    qry = "insert into tbl_eventrules (tagid,actionid,operator,operatorvalue, DESCRIPTION, AUTOALRM) values ("
                    qry &= "'" & Replace(CStr(TreeView.SelectedNode.Tag), "'", "''") & "'"
                    ' The combo position is used as a row index into dsazioni; example: position 2
                    ' writes the ID of the third action row.
                    qry &= ",'" & dsazioni.Tables(0).Rows(Griglia.ActiveSheet.Cells(y, ECol.RuleAction).Value)("ID") & "'"
                    qry &= ",'" & dsoperatori.Tables(0).Rows(Griglia.ActiveSheet.Cells(y, ECol.Ruleoperator).Value)("ID") & "'"
                    qry &= ",'" & Replace(Griglia.ActiveSheet.Cells(y, ECol.RuleValue).Text, "'", "''") & "'"
                    qry &= ",'" & Replace(Griglia.ActiveSheet.Cells(y, ECol.AlarmDescription).Text, "'", "''") & "'"
                    ' Any value that CBool turns into True is stored as 1, anything else as 0.
                    qry &= "," & IIf(CBool(Griglia.ActiveSheet.Cells(y, ECol.AlarmAuto).Value), 1, 0)
                    qry &= ")"

                Else
                    qry = "insert into tbl_eventrules (tagid,actionid,operator,operatorvalue) values ("
                    qry &= "'" & Replace(CStr(TreeView.SelectedNode.Tag), "'", "''") & "'"
                    qry &= ",'" & dsazioni.Tables(0).Rows(Griglia.ActiveSheet.Cells(y, ECol.RuleAction).Value)("ID") & "'"
                    qry &= ",'" & dsoperatori.Tables(0).Rows(Griglia.ActiveSheet.Cells(y, ECol.Ruleoperator).Value)("ID") & "'"
                    qry &= ",'" & Replace(Griglia.ActiveSheet.Cells(y, ECol.RuleValue).Text, "'", "''") & "'"
                    qry &= ")"

                End If
                cu.execQuery(qry)

            End If


        Next

        ' Cleared before AggiornaRecord, so the reload goes straight to LoadRules without a
        ' prompt.
        DatiModificati = False

        ErrorProvider.Clear()

        AggiornaRecord()
        MsgBox("Dati memorizzati", MsgBoxStyle.Information)


    End Sub


    Private Function CheckMail(ByVal stringa) As Boolean

        Dim mailRegex As Regex = New Regex("^[a-z0-9_\+-]+(\.[a-z0-9_\+-]+)*@[a-z0-9-]+(\.[a-z0-9-]+)*\.([a-z]{2,4})$")
        If mailRegex.IsMatch(stringa) Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Function CheckSms(ByVal stringa) As Boolean

        'conf: (xxx)xxx-xxxx.   (parentesi facoltative, separatori trattino (-), punto (.) o spazio)


        Dim myRegex As Regex = New Regex("^\(?([0-9]{3})\)?[-. ]?([0-9]{3})[-. ]?([0-9]{4})$")
        If myRegex.IsMatch(stringa) Then
            Return True
        End If


        'intl: +xx.xxxxxxxxxxx  (il + è obbligatorio, il '.' separa il prefisso internazionale; da 4 a 14 cifre, estensione facoltativa preceduta da x)


        Dim myIntlRegex As Regex = New Regex("^\+[0-9]{1,3}\.[0-9]{4,14}(?:x.+)?$")
        If myIntlRegex.IsMatch(stringa) Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Buttons are addressed by position: state 0 enables all but button 2, state 1 leaves only
    ''' button 0 and disables the detail group, state 2 leaves buttons 1 and 2. Any other value
    ''' changes only the detail group, which is enabled.
    ''' </summary>
    Private Function StatoBarra(ByVal ActiveToolBar As System.Windows.Forms.ToolBar, ByVal Stato As Byte)

        '0 Sfogliamento record
        '1 Norecord
        '2 Nuovo
        Me.GroupBoxDettaglio.Enabled = True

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

                Me.GroupBoxDettaglio.Enabled = False
            Case 2
                For i As Integer = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = False
                Next
                ActiveToolBar.Buttons(1).Enabled = True
                ActiveToolBar.Buttons(2).Enabled = True
        End Select

    End Function

    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick

        ' Buttons are told apart by their Tag, compared in upper case, so the Tag's letter case
        ' does not matter.
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "ELIMINA"
                Cancella()
            Case "SALVA"
                ' The flag is lowered right after Salva returns.
                SalvataggioInCorso = True
                Salva()
                SalvataggioInCorso = False
            Case "ANNULLA"
                ' Cancelling leaves new-record mode and rebuilds the tree with the current Filtro.
                If MsgBox(dd("ID_MSGRAZ0025"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then
                    FlagNuovo = False
                    TreeView.Enabled = True
                    dataLoad(Filtro)
                    ' With no tags left, the toolbar goes to state 1, where only button 0 stays
                    ' enabled.
                    If dsModem.Tables(0).Rows.Count > 0 Then
                        ' The reload is also called explicitly, in case selecting the node raises
                        ' no AfterSelect.
                        TreeView.SelectedNode = TreeView.Nodes(0)
                        AggiornaRecord()
                        StatoBarra(Me.ToolBar, 0)
                    Else
                        StatoBarra(Me.ToolBar, 1)
                    End If
                End If

            Case "ESCI"
                Close()
        End Select
    End Sub

    ''' <summary>
    ''' Turns an operator short code, compared in upper case, into the text shown in the combo;
    ''' unknown codes are returned unchanged.
    ''' </summary>
    Private Function GetOperatorLangDesc(ByVal shortdesc As String)


        Select Case UCase(shortdesc)
            Case "EQ"
                Return dd("ID_MSGRRL0001")
            Case "NEQ"
                Return dd("ID_MSGRRL0002")
            Case "GT"
                Return dd("ID_MSGRRL0003")
            Case "GE"
                Return dd("ID_MSGRRL0004")
            Case "LT"
                Return dd("ID_MSGRRL0005")
            Case "LE"
                Return dd("ID_MSGRRL0006")
            Case "DIFF"
                Return dd("ID_MSGRRL0007")
            Case "BITAND"
                Return dd("ID_MSGRRL0008")
            Case "TIMEDIFF"
                Return dd("ID_MSGRRL0009")
            Case "DELTA%"
                Return dd("ID_MSGRRL0010")

            Case Else
                Return shortdesc
        End Select

    End Function

    ''' <summary>
    ''' Clears only the tree nodes; any exception from the clear is ignored.
    ''' </summary>
    Private Sub PulisciCampi()

        Try
            TreeView.Nodes.Clear()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TreeView_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView.BeforeSelect
        ' Asks only when there are changes, no save is running and a node is selected; Yes drops
        ' the changes so that AfterSelect loads the new tag, and No cancels the selection change.
        If DatiModificati = True And SalvataggioInCorso = False Then
            If Not IsNothing(TreeView.SelectedNode) Then

                If MsgBox(dd("ID_MSGRAZ0026", TreeView.SelectedNode.Tag), MsgBoxStyle.YesNo + MsgBoxStyle.Question, TitoloApp) = MsgBoxResult.Yes Then
                    DatiModificati = False

                Else
                    e.Cancel = True


                End If
            End If
        End If

    End Sub

    Private Sub TreeView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView.Leave

        ' Leaving the tree counts as a change even if no cell is edited later, so the next change
        ' of tag or close asks first.
        DatiModificati = True

    End Sub


    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick

        ' Deletes every rule of the selected tag at once, then AggiornaRecord reloads the grid.
        If Not IsNothing(TreeView.SelectedNode) AndAlso MsgBox("Tutte le regole per il tag verranno eliminate.Procedere?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            cu.execQuery("delete from tbl_eventrules where tagid='" & Replace(CStr(TreeView.SelectedNode.Tag), "'", "''") & "'")
            AggiornaRecord()

        End If

    End Sub


    Private Sub Griglia_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles Griglia.ButtonClicked
        If e.Column = ECol.btnDelete Then
            ' Clears only that row's data; the rule leaves the database on the next save, because
            ' Salva skips rows without an action.
            Griglia.ActiveSheet.ClearRange(e.Row, 0, 1, Griglia.ActiveSheet.ColumnCount, True)
        End If
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Limits the tree to tags whose id contains the letter v; Button2 removes the filter.
        Filtro = " where id like '%v%'"
        dataLoad(Filtro)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Filtro = ""
        dataLoad(Filtro)
    End Sub

    Private Sub Griglia_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles Griglia.CellClick

    End Sub

    Private Sub Griglia_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles Griglia.Change
        ' Only operator changes matter here, because the operator decides the type and lock of the
        ' value cell.
        If e.Column = ECol.Ruleoperator Then

            ModificaTipoValore(e.Row)


        End If

    End Sub
    ''' <summary>
    ''' Sets the value cell type from the operator combo position, then the lock through
    ''' AggiornaRigaPerOperatore; any error, such as an empty operator cell, is ignored.
    ''' </summary>
    Private Sub ModificaTipoValore(ByVal Riga As Integer)

        Try
            Select Case Griglia.ActiveSheet.Cells(Riga, ECol.Ruleoperator).Value
                ' Positions 8 and 9 are list positions in dsoperatori ordered by id, not operator
                ' IDs.
                Case 8
                    Dim num As New FarPoint.Win.Spread.CellType.NumberCellType
                    num.DecimalPlaces = 0
                    num.MinimumValue = 1
                    ' Position 8 takes whole numbers from 1 to 99999999999999.
                    num.MaximumValue = 99999999999999
                    Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).CellType = num
                Case 9
                    Dim num2 As New FarPoint.Win.Spread.CellType.NumberCellType
                    ' Position 9 takes values from 0.01 to 100 with two decimals and a comma
                    ' separator; any other position gets a general cell.
                    num2.DecimalPlaces = 2
                    num2.MaximumValue = 100
                    num2.MinimumValue = 0.01
                    num2.Separator = ","
                    Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).CellType = num2
                Case Else
                    Dim str As New FarPoint.Win.Spread.CellType.GeneralCellType
                    Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).CellType = str
            End Select
            AggiornaRigaPerOperatore(Riga)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Griglia_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles Griglia.ComboCloseUp
        If e.Column = ECol.Ruleoperator Then

            ModificaTipoValore(e.Row)

        End If
    End Sub
    ''' <summary>
    ''' Reads the ACTTYPE of the action at the row's combo position; only "ALARM" unlocks the
    ''' description and auto cells, and any other type locks and greys them.
    ''' </summary>
    Private Sub AggiornaRigaPerTipoAzione(ByVal Riga As Integer)
        Dim idaction As String = dsazioni.Tables(0).Rows(Griglia.ActiveSheet.Cells(Riga, ECol.RuleAction).Value)("ACTTYPE")
        If idaction = "ALARM" Then

            ' Locked and the colour are both set per row.
            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmAuto).Locked = False
            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmAuto).BackColor = GridColorEnabled

            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmDescription).Locked = False
            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmDescription).BackColor = GridColorEnabled


        Else
            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmAuto).Locked = True
            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmAuto).BackColor = GridColorDisabled

            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmDescription).Locked = True
            Griglia.ActiveSheet.Cells(Riga, ECol.AlarmDescription).BackColor = GridColorDisabled

        End If


    End Sub

    ''' <summary>
    ''' NUMVALUES of the chosen operator decides the value cell; example: 0 locks it, colours it
    ''' with GridColorDisabled and empties its text, and 1 or more unlocks it.
    ''' </summary>
    Private Sub AggiornaRigaPerOperatore(ByVal Riga As Integer)

        Dim numval As Integer = dsoperatori.Tables(0).Rows(Griglia.ActiveSheet.Cells(Riga, ECol.Ruleoperator).Value)("NUMVALUES")
        If numval > 0 Then
            Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).Locked = False
            Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).BackColor = GridColorEnabled
        Else
            Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).Locked = True
            Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).BackColor = GridColorDisabled
            Griglia.ActiveSheet.Cells(Riga, ECol.RuleValue).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Updates locks and colours while the selection is still changing; the value cell type changes
    ''' only on Change or ComboCloseUp.
    ''' </summary>
    Private Sub Griglia_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles Griglia.ComboSelChange
        If e.Column = ECol.RuleAction Then
            AggiornaRigaPerTipoAzione(e.Row)

        End If
        If e.Column = ECol.Ruleoperator Then
            AggiornaRigaPerOperatore(e.Row)
        End If
    End Sub

End Class
