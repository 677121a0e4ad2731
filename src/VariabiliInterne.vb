''' <summary>
''' Edits the internal tags, the tbl_tags rows whose ID_Device is 'DEVICEINT', in a grid that holds
''' a fixed 500 rows. LoadData loads the script list into dsscript and the tags into ds. It fills
''' the grid by row index and calls AggiornaOrigineDati on each row, which rebuilds the
''' linked-points cell as a combo whose content depends on the row's type. CaricamentoIniziale is
''' raised while loading so that CellValueChanged ignores the values written by code. Salva runs
''' DatiValidi, then updates or inserts every grid row that has an ID, and deletes the DEVICEINT
''' rows whose ID no longer appears in the grid. GetScriptID turns script descriptions back into ids
''' through the dsscript loaded at the last LoadData.
''' </summary>
Public Class VariabiliInterne

    ''' <summary>
    ''' Holds the tag query result in LoadData; AggiornaOrigineDati and DatiValidi declare their own
    ''' local ds, which hides this field inside them.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Filled by LoadData with a blank first row (id -1, empty description). GetScriptID reads it
    ''' at save time, so scripts added after the last load are not found.
    ''' </summary>
    Private dsscript As New DataSet
    ''' <summary>
    ''' Row count that Elimina restores after removing rows; it equals the literal 500 used in
    ''' PulisciCampi.
    ''' </summary>
    Private MaxRowCount As Integer = 500
    'Indica il caricamento iniziale
    Private CaricamentoIniziale As Boolean = False
    Private stile As New Stile

    ''' <summary>
    ''' Cell indexes into Griglia used throughout. Some code uses raw numbers instead: 0 is ID, 2 is
    ''' Tipo and 5 is Script.
    ''' </summary>
    Public Enum Colonne
        ID = 0
        Descrizione = 1
        Tipo = 2
        PuntiCollegati = 3
        Bit = 4
        Script = 5
        ValMin = 6
        ValMax = 7
        Note = 8
    End Enum

    ''' <summary>
    ''' Clicking a Tipo cell rebuilds the linked-points cell even when the type is unchanged; a
    ''' header click gives row -1, which AggiornaOrigineDati ignores.
    ''' </summary>
    Private Sub Griglia_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellClick
        If e.ColumnIndex = Colonne.Tipo Then
            AggiornaOrigineDati(e.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Only closes caused by the MDI parent closing are cancelled; user closes and the ESCI button
    ''' still close the form.
    ''' </summary>
    Private Sub VariabiliInterne_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.MdiFormClosing Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The flag is raised before LoadData so that the values written into the grid do not trigger
    ''' AggiornaOrigineDati a second time through CellValueChanged.
    ''' </summary>
    Private Sub VariabiliInterne_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setto che ho iniziato il caricamento
        CaricamentoIniziale = True
        LoadData()
        Me.BackColor = stile.WindowBackColor
        Me.Font = FontDefault

        Griglia.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' The order matters. The Script combo template must be set before PulisciCampi recreates the
    ''' rows, because only cells created after that point get the new items. The rows must exist
    ''' before values are written by index.
    ''' </summary>
    Private Sub LoadData()
        'Carco in dsscript tutti gli script
        dsscript.Tables.Clear()
        cu.readQuery("select * from tbl_scripts order by scriptdescription", dsscript)

        Dim NewRow As DataRow
        ' The blank row has a non-null empty description, so the combo gains an empty choice for
        ' "no script". GetScriptID maps that empty choice back to -1, because this row is matched
        ' first.
        NewRow = dsscript.Tables(0).NewRow
        NewRow(0) = -1 : NewRow(1) = ""
        dsscript.Tables(0).Rows.InsertAt(NewRow, 0)
        Dim cboScripts As DataGridViewComboBoxColumn
        Dim Riga As Integer

        cboScripts = New DataGridViewComboBoxColumn
        For Each rig As DataRow In dsscript.Tables(0).Rows
            If IsDBNull(rig("scriptdescription")) = False Then
                cboScripts.Items.Add(rig("scriptdescription"))
            End If
        Next
        cboScripts.DisplayStyleForCurrentCellOnly = True
        ' Only the template changes, so existing cells keep their old items; the rows recreated by
        ' PulisciCampi just below pick up the new list.
        Griglia.Columns(5).CellTemplate = cboScripts.CellTemplate

        'Aggiorno la griglia
        PulisciCampi()

        ds.Tables.Clear()
        ' The left join keeps tags that have no script; their scriptdescription is null and the
        ' Script cell stays empty. Sorting by id sets the grid row order.
        cu.readQuery("select tbl_tags.*,tbl_scripts.scriptdescription from tbl_tags left join tbl_scripts on tbl_tags.scripttoexecute=tbl_scripts.idscript where id_device='DEVICEINT' order by id", ds)
        Try

        Catch ex As Exception

        End Try

        ' Riga advances with each tag, so tag n goes to grid row n. The 501st tag would index past
        ' the 500 rows, and the outer Catch would then stop the fill.
        Riga = 0
        Try
            For Each rsTabella As DataRow In ds.Tables(0).Rows

                If IsDBNull(rsTabella("ID")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.ID).Value = rsTabella("id")
                End If
                If IsDBNull(rsTabella("Description")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.Descrizione).Value = rsTabella("Description")
                End If
                If IsDBNull(rsTabella("type")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.Tipo).Value = rsTabella("type")
                End If
                If IsDBNull(rsTabella("bitposition")) = False Then
                    ' A bit position of -1 is shown as an empty cell. Salva writes -1 back when
                    ' Bit is empty, so the value round-trips.
                    Griglia.Rows.Item(Riga).Cells(Colonne.Bit).Value = IIf(rsTabella("bitposition") = "-1", "", rsTabella("bitposition"))
                End If
                If IsDBNull(rsTabella("ScriptDescription")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.Script).Value = rsTabella("ScriptDescription")
                End If
                If IsDBNull(rsTabella("min_eu")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.ValMin).Value = rsTabella("min_eu")
                End If
                If IsDBNull(rsTabella("max_eu")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.ValMax).Value = rsTabella("max_eu")
                End If
                If IsDBNull(rsTabella("Notes")) = False Then
                    Griglia.Rows.Item(Riga).Cells(Colonne.Note).Value = rsTabella("Notes")
                End If
                'Chiamo la funzione che setta la combobox
                AggiornaOrigineDati(Riga)
                ' A failure writing the address skips only that row's address; the loop goes on to
                ' the next tag.
                Try
                    If IsDBNull(rsTabella("address")) = False Then
                        Griglia.Rows.Item(Riga).Cells(Colonne.PuntiCollegati).Value = rsTabella("address")
                    End If

                Catch ex As Exception

                End Try
                Riga += 1
            Next

        Catch ex As Exception
            ' Any other failure shows its message and leaves the remaining rows blank; the flag is
            ' still lowered below.
            MsgBox(ex.Message)
        End Try

        'Setto che ho finito il caricamento
        CaricamentoIniziale = False
        ToolBarButton2.ToolTipText = dd("ID_MSGVRI0016")
        ToolBarButton3.ToolTipText = dd("ID_MSGVRI0017")
        ToolBarButton4.ToolTipText = dd("ID_MSGVRI0019")
        ToolBarButton6.ToolTipText = dd("ID_MSGVRI0021")

        'Intestazioni colonne
        IDVariable.HeaderText = dd("ID_MSGVRI0023")
        Descrizione.HeaderText = dd("ID_MSGVRI0024")
        Tipo.HeaderText = dd("ID_MSGVRI0025")
        Tag.HeaderText = dd("ID_MSGVRI0026")
        BitPosition.HeaderText = dd("ID_MSGVRI0027")
        Script.HeaderText = dd("ID_MSGVRI0028")
        MinVal.HeaderText = dd("ID_MSGVRI0029")
        MaxVal.HeaderText = dd("ID_MSGVRI0030")
        DefaultValue.HeaderText = dd("ID_MSGVRI0031")

        Me.Text = dd("ID_MSGVRI0032")

    End Sub

    'Funzione per aggiornare l'origini dati (address) nella varaibile interna.  
    'In pratica per le DI e DO carica (nella colonna Tag) la lista degli ID delle altre variabili
    'Per gli AI e AO azzera l'ID perchè gli AI e AO vengono aggiornati da  protocolli esterni.
    Private Sub AggiornaOrigineDati(ByVal riga As Integer)
        ' Header clicks and similar events pass a row index of -1; there is no row to rebuild.
        If riga < 0 Then
            Exit Sub
        End If
        Dim ds As New DataSet
        Dim rig As DataRow
        Dim Query As String
        Dim j As Integer
        Dim CellOrigineDatiTemplate As DataGridViewComboBoxCell
        Dim CellOrigineDatiValue As String
        Dim Errore As Exception
        Query = ""
        Try
            With Griglia
                'Salvo il valore già esistente perchè lo devo riassegnare al campo se è compatibile col template che andremo a creare   
                CellOrigineDatiValue = .Rows(riga).Cells(Colonne.PuntiCollegati).Value
                'Cambio il template in base al tipo di variabile.  
                'Se il campo è una combobox svuoto gli items perchè li ricarico in seguito (in base al tipo definito da VariableType)
                'Altrimenti per i campi testo assegno un nuovo template senza items
                CellOrigineDatiTemplate = New DataGridViewComboBoxCell
                CellOrigineDatiTemplate.Items.Clear()
                ' The Select ignores case, but the list loading below and the value restore match
                ' only the exact strings DI and DO. Any other type leaves the ReadOnly flags as
                ' they were and gets an empty combo.
                Select Case UCase(.Rows(riga).Cells(Colonne.Tipo).Value)
                    Case "DI"
                        ' DI and DO may link to any tag of a real device except service tags. Both
                        ' cells are unlocked so that a link and its bit can be chosen.
                        Query = "select * from tbl_tags where ID_Device <> 'DEVICEINT'and type <> 'TAG SERVIZIO'"
                        .Rows(riga).Cells(Colonne.PuntiCollegati).ReadOnly = False
                        .Rows(riga).Cells(Colonne.Bit).ReadOnly = False
                    Case "DO"
                        Query = "select * from tbl_tags where ID_Device <> 'DEVICEINT'and type <> 'TAG SERVIZIO'"
                        .Rows(riga).Cells(Colonne.PuntiCollegati).ReadOnly = False
                        .Rows(riga).Cells(Colonne.Bit).ReadOnly = False
                    Case "AI"
                        .Rows(riga).Cells(Colonne.PuntiCollegati).ReadOnly = True
                        ' AI and AO cannot link. Bit is cleared and locked, and the old link is
                        ' not restored below, so DatiValidi will not ask for a bit on these rows.
                        .Rows(riga).Cells(Colonne.Bit).Value = ""
                        .Rows(riga).Cells(Colonne.Bit).ReadOnly = True
                    Case "AO"
                        .Rows(riga).Cells(Colonne.PuntiCollegati).ReadOnly = True
                        .Rows(riga).Cells(Colonne.Bit).Value = ""
                        .Rows(riga).Cells(Colonne.Bit).ReadOnly = True
                End Select
                'Carica nel campo DataGridViewComboBoxCell il tipo selezionato       
                If .Rows(riga).Cells(Colonne.Tipo).Value = "DI" Or _
                    .Rows(riga).Cells(Colonne.Tipo).Value = "DO" Then

                    cu.readQuery(Query, ds)

                    ' The empty id row is inserted first, so the combo starts with an empty choice
                    ' that removes the link. Because of this row, Items is never empty once the
                    ' query has run.
                    rig = ds.Tables(0).NewRow
                    rig("id") = ""

                    ds.Tables(0).Rows.InsertAt(rig, 0)
                    For Each rig In ds.Tables(0).Rows
                        If IsDBNull(rig("id")) = False Then
                            CellOrigineDatiTemplate.Items.Add(rig("id"))
                        End If
                    Next
                End If
                '27/11/2008
                Griglia.Rows(riga).Cells(Colonne.PuntiCollegati) = CellOrigineDatiTemplate
                ' Mono inserisce la cella invece di sostituirla: si toglie quella vecchia
                If .Rows(riga).Cells.Count > .ColumnCount Then .Rows(riga).Cells.RemoveAt(Colonne.PuntiCollegati + 1)
                'Se il campo è una combombo cerco nella lista il valore precedentemente salvato
                'Se non lo trovo è inutile  tenerlo quindi lo elimino
                If (.Rows(riga).Cells(2).Value = "DI" Or .Rows(riga).Cells(2).Value = "DO") And _
                    CellOrigineDatiTemplate.Items.Count > 0 Then
                    Try
                        ' Linear search for an exact match. For example, a saved link "T5" comes
                        ' back only if "T5" is among the ids the query returned; otherwise the new
                        ' cell stays empty.
                        For j = 0 To CellOrigineDatiTemplate.Items.Count - 1
                            If CellOrigineDatiValue = CellOrigineDatiTemplate.Items(j) Then
                                Griglia.Rows(riga).Cells(Colonne.PuntiCollegati).Value = CellOrigineDatiValue
                                Exit For
                            End If
                        Next
                    Catch Errore
                    End Try
                End If

            End With
        Catch Errore
        End Try

    End Sub

    Private Sub PulisciCampi()
        ' Clearing and then setting RowCount creates 500 empty rows from the column templates.
        ' This fixed size caps how many tags LoadData can show.
        Griglia.Rows.Clear()
        Griglia.RowCount = 500
        ' Nessuna cella in modifica mentre si scrivono i valori (Mono riscriverebbe la prima)
        Griglia.CurrentCell = Nothing
    End Sub


    Private Sub Griglia_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellEndEdit
    End Sub

    Private Sub Griglia_CellStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellStateChangedEventArgs) Handles Griglia.CellStateChanged
    End Sub

    Private Sub Griglia_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellValidated
    End Sub


    ''' <summary>
    ''' Only user edits of Tipo cause a reaction; every other column is ignored here.
    ''' </summary>
    Private Sub Griglia_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellValueChanged
        'Esco se sono in fase di caricamento della tabella venendo dal database
        If CaricamentoIniziale = True Then Exit Sub

        With Griglia
            'Se questo evento scaturisce a causa dell'aggiornamento per 
            'visualizzazione del database esco senza fare nulla.
            Select Case e.ColumnIndex
                Case Colonne.Tipo
                    AggiornaOrigineDati(e.RowIndex)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Handling the event with Cancel set keeps the grid's default error dialog from appearing for
    ''' values it cannot format, such as a combo value that is not among its items.
    ''' </summary>
    Private Sub Griglia_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Griglia.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Row deletion by keyboard is blocked; rows can be removed only through Elimina.
    ''' </summary>
    Private Sub Griglia_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles Griglia.UserDeletingRow
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Buttons are told apart by their Tag text, compared in upper case.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "SALVA"
                Salva()
            Case "ANNULLA"
                Annulla()
            Case "ELIMINA"
                Elimina()
            Case "ESCI"
                Me.Close()
        End Select

    End Sub

    ''' <summary>
    ''' Reloading replaces the whole grid from the database, so unsaved edits are lost once the user
    ''' confirms.
    ''' </summary>
    Private Sub Annulla()
        If MsgBox(dd("ID_MSGVRI0001"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            LoadData()
        End If
    End Sub

    ''' <summary>
    ''' Runs immediately, without waiting for Salva. Each row's ID is passed to DeleteTagRecursive
    ''' before the row is removed.
    ''' </summary>
    Private Sub Elimina()
        If (Griglia.SelectedRows.Count > 0) Then
            If MsgBox(dd("ID_MSGVRI0002"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The loop goes backwards because each RemoveAt shrinks SelectedRows; indexes
                ' below the current one stay valid.
                For i As Integer = Griglia.SelectedRows.Count - 1 To 0 Step -1
                    DeleteTagRecursive(Griglia.Rows(Griglia.SelectedRows(i).Index).Cells(Colonne.ID).Value)
                    Griglia.Rows.RemoveAt(Griglia.SelectedRows(i).Index)
                Next
            End If
        Else
            MsgBox(dd("ID_MSGVRI0033"), MsgBoxStyle.Information)
        End If
        ' Removing rows shrinks the grid, so it is padded back to MaxRowCount empty rows.
        Griglia.RowCount = MaxRowCount
    End Sub

    'Ritorna la stessa stringa passata ma se in ingresso c'è un Nothing ritorna uno stringa vuota
    Private Function ConvertiNothing(ByVal valore As Object) As String
        ' Cells that were never written hold Nothing; turning them into "" lets Salva compare and
        ' concatenate them as text.
        If Not IsNothing(valore) Then
            Return valore
        Else
            Return ""
        End If
    End Function

    Private Sub Salva()
        Dim rigVarSalvate As DataRow
        Dim Query As String
        Dim TrovatoAddress As Boolean
        Dim Tabella, dsvar As DataSet

        ' Commits the cell still being edited, so its last typed value is in the grid before it is
        ' validated and saved.
        Griglia.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Griglia.RefreshEdit()
        ' On failure DatiValidi has already shown its message, and nothing is written.
        If Not DatiValidi() Then Exit Sub

        'Salvataggio dei dati griglia su DB 
        dsvar = New DataSet
        ' Rows whose ID is blank are skipped; they are the unused rows of the fixed grid.
        For I As Integer = 0 To Griglia.RowCount - 1
            If Not IsNothing(Griglia.Rows(I).Cells(Colonne.ID).Value) AndAlso Griglia.Rows(I).Cells(Colonne.ID).Value.ToString.Trim <> "" Then
                Query = ""

                'Vedo se il record è già presente nella tabella delle variabili
                dsvar.Tables.Clear()
                ' DatiValidi has already rejected IDs used by other devices, so a row found here
                ' is the internal tag itself; it is updated, otherwise it is inserted.
                cu.readQuery("select * from tbl_tags where id='" & FormattaSQL(Griglia.Rows(I).Cells(Colonne.ID).Value.ToString.Trim) & "'", dsvar)
                If dsvar.Tables(0).Rows.Count > 0 Then
                    'UPDATE
                    Query = "update tbl_tags set "
                    Query = Query & "Description = '" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Descrizione).Value)) & "'"
                    Query = Query & " ,address = '" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.PuntiCollegati).Value)) & "'"
                    If ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Bit).Value) <> "" Then
                        ' DatiValidi has ensured that Bit is 0..15. For example, "3" is stored as
                        ' '3', and an empty Bit is stored as '-1'.
                        Query = Query & " ,BitPosition = '" & Byte.Parse(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Bit).Value)) & "'"
                    Else
                        Query = Query & " ,BitPosition = '-1'"
                    End If
                    Query = Query & " ,type = '" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Tipo).Value)) & "'"
                    ' Raw ranges, value, swap flags and SlaveID are always zero for internal tags,
                    ' and ID_Device is forced to DEVICEINT.
                    Query = Query & " ,min_raw = '0'"
                    Query = Query & " ,max_raw = '0'"
                    ' An empty ValMin becomes 0: IIf yields 0 and CStr turns it into "0".
                    ' Otherwise the typed text is kept.
                    Query = Query & " ,min_eu = '" & FormattaSQL(CStr(IIf(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMin).Value) = "", 0, ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMin).Value)))) & "'"
                    Query = Query & " ,max_eu = '" & FormattaSQL(CStr(IIf(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMax).Value) = "", 0, ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMax).Value)))) & "'"
                    Query = Query & " ,val = '0'"
                    Query = Query & " ,ID_Device = 'DEVICEINT'"
                    Query = Query & " ,notes = '" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Note).Value)) & "'"
                    Query = Query & " ,swapBytes = 0"
                    Query = Query & " ,swapBits = 0"
                    Query = Query & " ,SlaveID = '0'"
                    ' An empty Script becomes -1 through the blank dsscript row; a description not
                    ' in dsscript becomes an empty string.
                    Query = Query & " ,ScriptToExecute = '" & GetScriptID(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Script).Value)) & "'"
                    Query = Query & " WHERE id='" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ID).Value)) & "'"
                Else
                    'INSERT
                    Query = "INSERT INTO Tbl_Tags"
                    Query = Query & "(ID"
                    Query = Query & ",Description"
                    Query = Query & ",address"
                    Query = Query & ",BitPosition"
                    Query = Query & ",type"
                    Query = Query & ",min_raw"
                    Query = Query & ",max_raw"
                    Query = Query & ",min_eu"
                    Query = Query & ",max_eu"
                    Query = Query & ",val"
                    Query = Query & ",ID_Device"
                    Query = Query & ",notes"
                    Query = Query & ",swapBytes"
                    Query = Query & ",swapBits"
                    Query = Query & ",SlaveID"
                    Query = Query & ",ScriptToExecute)"
                    Query = Query & " VALUES("
                    Query = Query & "'" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ID).Value)) & "'"
                    Query = Query & ",'" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Descrizione).Value)) & "'"
                    Query = Query & ",'" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.PuntiCollegati).Value)) & "'"
                    If ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Bit).Value) <> "" Then
                        Query = Query & ",'" & Byte.Parse(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Bit).Value)) & "'"
                    Else
                        Query = Query & ",'" & "-1" & "'"
                    End If
                    Query = Query & ",'" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Tipo).Value)) & "'"
                    Query = Query & ",'" & "0" & "'"
                    Query = Query & ",'" & "0" & "'"
                    Query = Query & ", '" & FormattaSQL(CStr(IIf(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMin).Value) = "", 0, ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMin).Value)))) & "'"
                    Query = Query & ", '" & FormattaSQL(CStr(IIf(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMax).Value) = "", 0, ConvertiNothing(Griglia.Rows(I).Cells(Colonne.ValMax).Value)))) & "'"
                    Query = Query & ",'0'"
                    Query = Query & ",'DEVICEINT'"
                    Query = Query & ",'" & FormattaSQL(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Note).Value)) & "'"
                    Query = Query & ",'0'"
                    Query = Query & ",'0'"
                    Query = Query & ",'0'"
                    Query = Query & ",'" & GetScriptID(ConvertiNothing(Griglia.Rows(I).Cells(Colonne.Script).Value)) & "'"
                    Query = Query & ")"
                End If
                cu.execQuery(Query)
            End If
        Next

        'Cancello le variabili salvate interne che non sono più presenti nella griglia
        Tabella = New DataSet
        TrovatoAddress = False

        ' Read after the upserts, so it also contains the rows just saved. Each of them is kept
        ' only if some non-blank grid ID equals its id.
        cu.readQuery("select * from tbl_tags where id_device='DEVICEINT'", Tabella)

        For Each rigVarSalvate In Tabella.Tables(0).Rows
            For I As Integer = 0 To Griglia.RowCount - 1
                ' Reset for each grid row, so after the loop it is True only if the loop left
                ' through the match.
                TrovatoAddress = False
                If Not IsNothing(Griglia.Rows(I).Cells(Colonne.ID).Value) AndAlso Griglia.Rows(I).Cells(Colonne.ID).Value.ToString.Trim <> "" Then
                    If Griglia.Rows(I).Cells(Colonne.ID).Value.ToString.Trim = rigVarSalvate("id") Then
                        TrovatoAddress = True
                        Exit For
                    End If
                End If
            Next

            If Not TrovatoAddress Then
                cu.execQuery("delete from tbl_tags where id='" & FormattaSQL(rigVarSalvate("id").ToString) & "'")
            End If

        Next
        MsgBox(dd("ID_MSGVRI0003"), MsgBoxStyle.Information)

    End Sub

    Private Function GetScriptID(ByVal ScriptDescription As String) As String
        ' Searches dsscript in order, ignoring case, and returns the first match's idscript. It
        ' returns "" when nothing matches.
        For i As Integer = 0 To dsscript.Tables(0).Rows.Count - 1
            If UCase(dsscript.Tables(0).Rows(i).Item("ScriptDescription")) = UCase(ScriptDescription) Then
                Return dsscript.Tables(0).Rows(i).Item("idscript")
            End If
        Next
        Return ""
    End Function

    Private Function DatiValidi() As Boolean

        Dim Descrizione As String
        Dim Errore As Exception
        Dim ds As DataSet

        'Controgllo che tutte nelle colonne in cui è previsto l'input ci sia
        For i As Integer = 0 To Griglia.RowCount - 1
            ' Only rows with an ID are checked. The first failure shows its message with the
            ' 1-based row number and returns the default False.
            If Not IsNothing(Griglia.Rows(i).Cells(Colonne.ID).Value) AndAlso Griglia.Rows(i).Cells(Colonne.ID).Value.ToString.Trim <> "" Then
                If Not IsAlphaNumeric(Griglia.Rows(i).Cells(Colonne.ID).Value.ToString) Then
                    MsgBox(dd("ID_MSGVRI0004", CStr(i + 1)), MsgBoxStyle.Critical)
                    Exit Function
                End If
                If Not IsNothing(Griglia.Rows(i).Cells(Colonne.Descrizione).Value) Then
                    If Griglia.Rows(i).Cells(Colonne.Descrizione).Value.ToString.Trim = "" Then
                        MsgBox(dd("ID_MSGVRI0005", CStr(i + 1)), MsgBoxStyle.Critical)
                        Exit Function
                    End If
                Else
                    MsgBox(dd("ID_MSGVRI0005", CStr(i + 1)), MsgBoxStyle.Critical)
                    Exit Function
                End If
                If Not IsNothing(Griglia.Rows(i).Cells(Colonne.Tipo).Value) Then
                    If Griglia.Rows(i).Cells(Colonne.Tipo).Value.ToString.Trim = "" Then
                        MsgBox(dd("ID_MSGVRI0006", CStr(i + 1)), MsgBoxStyle.Critical)
                        Exit Function
                    End If
                Else
                    MsgBox(dd("ID_MSGVRI0006", CStr(i + 1)), MsgBoxStyle.Critical)
                    Exit Function
                End If

                Descrizione = ""
                If Not IsNothing(Griglia.Rows(i).Cells(Colonne.PuntiCollegati).Value) Then
                    Descrizione = Griglia.Rows(i).Cells(Colonne.PuntiCollegati).Value.ToString.Trim
                End If
                If Descrizione <> "" Then
                    ' A row that has a linked point must also state which bit of it to use.
                    If IsNothing(Griglia.Rows(i).Cells(Colonne.Bit).Value) OrElse Griglia.Rows(i).Cells(Colonne.Bit).Value.ToString.Trim = "" Then
                        MsgBox(dd("ID_MSGVRI0007", CStr(i + 1)), MsgBoxStyle.Critical)
                        Exit Function
                    End If
                End If

                Descrizione = ""
                If Not IsNothing(Griglia.Rows(i).Cells(Colonne.Bit).Value) Then
                    Descrizione = Griglia.Rows(i).Cells(Colonne.Bit).Value.ToString.Trim
                End If
                If Descrizione <> "" Then
                    ' Example traces: "abc" is not numeric and gets the 0009 message. "300" and
                    ' "3.5" are numeric but fail Byte.Parse and get 0008. "16" parses but is above
                    ' 15 and also gets 0008.
                    If IsNumeric(Griglia.Rows(i).Cells(Colonne.Bit).Value) = True Then
                        Try
                            Byte.Parse(Griglia.Rows(i).Cells(Colonne.Bit).Value.ToString)
                        Catch Errore
                            MsgBox(dd("ID_MSGVRI0008", CStr(i + 1)), MsgBoxStyle.Critical)
                            DatiValidi = False
                            Exit Function
                        End Try

                        ' A Byte cannot be below 0, so only the upper limit of 15 can reject here.
                        If (Byte.Parse(Griglia.Rows(i).Cells(Colonne.Bit).Value.ToString) < 0) Or _
                             (Byte.Parse(Griglia.Rows(i).Cells(Colonne.Bit).Value.ToString) > 15) Then
                            MsgBox(dd("ID_MSGVRI0008", CStr(i + 1)), MsgBoxStyle.Critical)
                            Exit Function
                        End If
                    Else
                        MsgBox(dd("ID_MSGVRI0009", CStr(i + 1)), MsgBoxStyle.Critical)
                        Exit Function
                    End If
                End If

                ' Max and min are optional, but when present they must be numeric.
                If Not IsNothing(Griglia.Rows(i).Cells(Colonne.ValMax).Value) AndAlso _
                        Not IsNumeric(Griglia.Rows(i).Cells(Colonne.ValMax).Value.ToString) Then

                    MsgBox(dd("ID_MSGVRI0010", CStr(i + 1)), MsgBoxStyle.Critical)
                    Exit Function

                End If

                If Not IsNothing(Griglia.Rows(i).Cells(Colonne.ValMin).Value) AndAlso _
                        Not IsNumeric(Griglia.Rows(i).Cells(Colonne.ValMin).Value.ToString) Then

                    MsgBox(dd("ID_MSGVRI0011", CStr(i + 1)), MsgBoxStyle.Critical)
                    Exit Function

                End If

                ds = New DataSet
                ' The query looks for this ID among tags of other devices; a result above zero
                ' stops validation.
                If cu.readQuery("select id from tbl_tags where id='" & FormattaSQL(Griglia.Rows(i).Cells(Colonne.ID).Value.ToString) & "' and id_device <> '" & "DEVICEINT" & "'", ds) > 0 Then
                    MsgBox(dd("ID_MSGVRI0012", CStr(i + 1)), MsgBoxStyle.Critical)
                    Exit Function
                End If

                ' Each row is compared only with the rows after it, so each pair is checked once.
                ' The upper-case comparison makes "t1" and "T1" duplicates.
                For k As Integer = i + 1 To Griglia.RowCount - 1
                    If Not IsNothing(Griglia.Rows(k).Cells(0).Value) Then
                        If Griglia.Rows(i).Cells(0).Value.ToString.ToUpper = Griglia.Rows(k).Cells(0).Value.ToString.ToUpper Then
                            MsgBox(dd("ID_MSGVRI0013", CStr(i + 1)), MsgBoxStyle.Critical)
                            Exit Function
                        End If
                    End If
                Next
            End If
        Next

        ' Reached only when every row with an ID has passed all the checks above.
        Return True

    End Function

End Class
