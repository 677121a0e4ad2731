''' <summary>
''' Edits the address blocks stored for one device in the four-column sheet and writes them back to
''' tbl_devblocks. The constructor stores the device id and name, and Load then applies the theme
''' and calls CaricaDati to fill the sheet with that device's rows. Toolbar commands delete rows,
''' save, reload or close. Salva runs ControllaCampi first and then replaces every stored row of the
''' device inside one transaction. DatiModificati is the shared state: CaricaDati and a successful
''' save clear it, cell clicks and Cancella set it, and closing asks for confirmation only while it
''' is True.
''' </summary>
Public Class BlocchiDispositivo

    ''' <summary>
    ''' Key of the device whose rows are read, deleted and inserted; each time it is put into SQL
    ''' its apostrophes are doubled.
    ''' </summary>
    Private Deviceid As String = ""
    Private DeviceName As String = ""
    ''' <summary>
    ''' Becomes True on any cell click, even if no value changes, so the exit prompt can appear for
    ''' an unchanged sheet.
    ''' </summary>
    Private DatiModificati As Boolean = False

    ''' <summary>
    ''' Column indexes of the sheet. IsEmptyLine loops from SlaveID to BlockSIze, so the four values
    ''' must stay contiguous from 0 to 3.
    ''' </summary>
    Private Enum Ecol
        SlaveID = 0
        Type = 1
        StartAddress = 2
        BlockSIze = 3
    End Enum

    Private Sub BlocchiDispositivo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDevice.Text = Me.DeviceName

        'applico il tema 
        Me.BackColor = mdlPrincipale.ColoreDefault
        Me.Font = mdlPrincipale.FontDefault
        'carico i dati
        CaricaDati()

    End Sub

    ''' <summary>
    ''' The query orders rows by slave, type, address and size, so the sheet shows them in that
    ''' order. The captions are translated again on every call, which includes reloads from the
    ''' ANNULLA command.
    ''' </summary>
    Private Sub CaricaDati()
        Dim ds As New Data.DataSet
        mdlPrincipale.cu.readQuery("select * from tbl_devblocks where iddevice='" & Replace(Me.Deviceid, "'", "''") & "' order by slaveid,tagtype,address,blocksize", ds)
        'sposto i dati nella griglia 
        Dim r As Integer
        ' The sheet is cleared first so that rows beyond the new row count do not survive from an
        ' earlier load or from unsaved edits.
        griglia.ActiveSheet.ClearRange(0, 0, griglia.ActiveSheet.RowCount, griglia.ActiveSheet.ColumnCount, True)
        For r = 0 To ds.Tables(0).Rows.Count - 1
            ' A null column leaves its cell blank, and ControllaCampi will then reject that row on
            ' save until it is filled in.
            If Not IsDBNull(ds.Tables(0).Rows(r).Item("slaveid")) Then griglia.ActiveSheet.Cells(r, Ecol.SlaveID).Text = ds.Tables(0).Rows(r).Item("slaveid")
            If Not IsDBNull(ds.Tables(0).Rows(r).Item("tagtype")) Then griglia.ActiveSheet.Cells(r, Ecol.Type).Text = ds.Tables(0).Rows(r).Item("tagtype")
            If Not IsDBNull(ds.Tables(0).Rows(r).Item("address")) Then griglia.ActiveSheet.Cells(r, Ecol.StartAddress).Text = ds.Tables(0).Rows(r).Item("address")
            If Not IsDBNull(ds.Tables(0).Rows(r).Item("blocksize")) Then griglia.ActiveSheet.Cells(r, Ecol.BlockSIze).Text = ds.Tables(0).Rows(r).Item("blocksize")
        Next
        ' The sheet now matches the table, so nothing is pending.
        DatiModificati = False

        'translate form 
        GroupBox1.Text = dd("ID_MSGBLD0023")
        'translate toolbar 
        Label1.Text = dd("ID_MSGBLD0010")
        Me.ToolBarButton2.ToolTipText = dd("ID_MSGBLD0013")
        Me.ToolBarButton3.ToolTipText = dd("ID_MSGBLD0015")
        Me.ToolBarButton4.ToolTipText = dd("ID_MSGBLD0017")
        Me.ToolBarButton6.ToolTipText = dd("ID_MSGBLD0019")
        Me.ToolBarButton41.ToolTipText = dd("ID_MSGBLD0021")
        Me.Text = dd("ID_MSGBLD0022")

    End Sub

    ''' <summary>
    ''' Both fields are set here because Load reads DeviceName and CaricaDati reads Deviceid; the
    ''' form must be built through this constructor.
    ''' </summary>
    Public Sub New(ByVal DeviceID As String, ByVal DeviceName As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata 
        ' InitializeComponent().
        Me.Deviceid = DeviceID
        Me.DeviceName = DeviceName

    End Sub

    ''' <summary>
    ''' Removes only the active row of the sheet. The table does not change until Salva rewrites it.
    ''' </summary>
    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Dim SelRow As Integer
        SelRow = griglia.ActiveSheet.ActiveRowIndex
        If MsgBox(dd("ID_MSGBLD0001"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            griglia.ActiveSheet.RemoveRows(SelRow, 1)
        End If
    End Sub

    Private Sub Cancella()
        If MsgBox(dd("ID_MSGBLD0002"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            'cancella descrizione definita per il controllo 
            Dim r As Integer
            ' The loop removes rows from the last row holding data upward, so indexes of rows not
            ' yet removed stay valid after each removal.
            For r = Me.griglia.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) To 0 Step -1
                griglia.ActiveSheet.Rows.Remove(r, 1)
                DatiModificati = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' A row counts as empty when every visible column of the four is "". Text in a hidden column
    ''' is ignored, so a row whose only text is in a hidden column is treated as empty.
    ''' </summary>
    Public Function IsEmptyLine(ByVal Riga As Integer) As Boolean
        Dim r As Integer
        For r = Ecol.SlaveID To Ecol.BlockSIze
            If Me.griglia.ActiveSheet.Columns(r).Visible = True Then
                If Not griglia.ActiveSheet.Cells(Riga, r).Text = "" Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Private Sub Salva()
        'prima controllo che tutti i campi siano a posto 
        If Not ControllaCampi() Then Exit Sub
        ' Every stored block of the device is deleted first and the sheet is then written back in
        ' full, so the table ends up holding only what the grid shows. A failing row rolls it all back.
        mdlPrincipale.cu.BeginTransaction()
        mdlPrincipale.cu.execQuery("delete from tbl_devblocks where iddevice='" & Replace(Me.Deviceid, "'", "''") & "'")
        Dim r As Integer
        Dim Query As String
        ' Rows up to the last one holding data are scanned. Empty rows jump to continua and
        ' produce no insert.
        For r = 0 To griglia.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            Try
                'prima di salvare controllo che la riga non sia vuota 
                If IsEmptyLine(r) Then
                    GoTo continua
                End If

                Query = "insert into tbl_devblocks (iddevice, slaveid, tagtype, address, blocksize) values ("
                Query &= "'" & Replace(Me.Deviceid, "'", "''") & "'"
                Query &= ",'" & Replace(griglia.ActiveSheet.Cells(r, Ecol.SlaveID).Text, "'", "''") & "'"
                Query &= ",'" & Replace(griglia.ActiveSheet.Cells(r, Ecol.Type).Text, "'", "''") & "'"
                ' The start address is passed through FormattaStringaSql, while the other cells
                ' only have their apostrophes doubled.
                Query &= ",'" & mdlPrincipale.FormattaStringaSql(griglia.ActiveSheet.Cells(r, Ecol.StartAddress).Text) & "'"
                Query &= ",'" & Replace(griglia.ActiveSheet.Cells(r, Ecol.BlockSIze).Text, "'", "''") & "'"

                Query &= ")"
                mdlPrincipale.cu.execQuery(Query)
            Catch ex As Exception
                ' Rolling back also undoes the delete above, so the table keeps its earlier rows.
                ' DatiModificati stays True because the method exits before it is cleared.
                mdlPrincipale.cu.RollbackTransaction()
                MsgBox(dd("ID_MSGBLD0003", ex.Message))
                Exit Sub
            End Try
continua:
        Next
        ' The commit is reached only after every non-empty row has been inserted without an
        ' exception.
        mdlPrincipale.cu.CommitTransaction()
        MsgBox(dd("ID_MSGBLD0004"))
        DatiModificati = False
    End Sub

    ''' <summary>
    ''' The first pass requires all four cells of every row up to the last data row to be filled. A
    ''' blank row between filled rows therefore fails here, even though Salva would skip it. Row
    ''' numbers in the messages are 1-based (r + 1).
    ''' </summary>
    Private Function ControllaCampi() As Boolean
        Dim r As Integer
        'controllo se l'utente ha inserito correttamente 
        For r = 0 To griglia.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            'strict check. Check that all fields are set for every row 
            If IsNothing(griglia.ActiveSheet.Cells(r, Ecol.SlaveID)) Or IsNothing(griglia.ActiveSheet.Cells(r, Ecol.StartAddress)) Or _
                IsNothing(griglia.ActiveSheet.Cells(r, Ecol.Type)) Or IsNothing(griglia.ActiveSheet.Cells(r, Ecol.BlockSIze)) _
                Then
                MsgBox(dd("ID_MSGBLD0005", (r + 1).ToString))
                Return False
            End If

            If griglia.ActiveSheet.Cells(r, Ecol.SlaveID).Text = "" Or griglia.ActiveSheet.Cells(r, Ecol.StartAddress).Text = "" Or _
                griglia.ActiveSheet.Cells(r, Ecol.Type).Text = "" Or griglia.ActiveSheet.Cells(r, Ecol.BlockSIze).Text = "" Then
                Dim x As String = "ID_MSGBLD0006"
                MsgBox(dd(x, (r + 1).ToString))
                Return False
            End If
        Next

        'controllo che non vi siano indirizzi sovrapposti per lo stesso tipo di tag 
        Dim i As Integer
        ' Each pair of rows is compared once (r > i), and only when both rows have the same type
        ' and slave. A block covers start through start+size-1 inclusive.
        For i = 0 To griglia.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            For r = i + 1 To griglia.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                'confronto i tag di tipo uguale e dello stesso slave 
                If griglia.ActiveSheet.Cells(i, Ecol.Type).Text = griglia.ActiveSheet.Cells(r, Ecol.Type).Text And griglia.ActiveSheet.Cells(i, Ecol.SlaveID).Text = griglia.ActiveSheet.Cells(r, Ecol.SlaveID).Text Then
                    'estraggo indirizzo di inizio e fine del blocco dei tag
                    Dim ts1, ts2, te1, te2 As Integer
                    ts1 = 0
                    te1 = 0
                    ts1 = griglia.ActiveSheet.Cells(i, Ecol.StartAddress).Value
                    te1 = griglia.ActiveSheet.Cells(i, Ecol.StartAddress).Value + griglia.ActiveSheet.Cells(i, Ecol.BlockSIze).Value - 1
                    'confronto con altro 
                    ts2 = 0
                    te2 = 0
                    ts2 = griglia.ActiveSheet.Cells(r, Ecol.StartAddress).Value
                    te2 = griglia.ActiveSheet.Cells(r, Ecol.StartAddress).Value + griglia.ActiveSheet.Cells(r, Ecol.BlockSIze).Value - 1
                    ' Example: row i with start 10 and size 5 covers 10..14, and row r with start
                    ' 14 and size 3 covers 14..16. te1 = 14 lies in 14..16, so the rows are
                    ' reported as overlapping; a start of 15 for row r would pass. The third test
                    ' catches a block r lying wholly inside block i, which the first two tests
                    ' miss.
                    If (ts1 >= ts2 And ts1 <= te2) Then
                        Dim ermsg As String = "ID_MSGBLD0007"
                        MsgBox(dd(ermsg, (i + 1).ToString, (r + 1).ToString))
                        Return False
                    End If
                    If (te1 >= ts2 And te1 <= te2) Then
                        Dim ermsg As String = "ID_MSGBLD0007"
                        MsgBox(dd(ermsg, (i + 1).ToString, (r + 1).ToString))
                        Return False
                    End If
                    If (ts2 >= ts1 And ts2 <= te1) Then
                        Dim ermsg As String = "ID_MSGBLD0007"
                        MsgBox(dd(ermsg, (i + 1).ToString, (r + 1).ToString))
                        Return False
                    End If
                End If

            Next
        Next
        'controllo passato. Procedo al salvataggio. 
        Return True
    End Function

    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        ' The button Tag is matched case-insensitively through UCase.
        Select Case UCase(e.Button.Tag)
            Case "ELIMINA"
                Cancella()
            Case "SALVA"
                Salva()
            Case "ANNULLA"
                If (MsgBox(dd("ID_MSGBLD0008"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, mdlPrincipale.Moduloapplicazione) = MsgBoxResult.Yes) Then
                    ' Reloading rereads the table and discards every unsaved change in the sheet.
                    CaricaDati()
                End If
            Case "ESCI"
                ' Confirmation is asked only while DatiModificati is True; otherwise the form
                ' closes at once.
                If Me.DatiModificati Then
                    If (MsgBox(dd("ID_MSGBLD0009"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, mdlPrincipale.Moduloapplicazione) = MsgBoxResult.Yes) Then
                        Me.Close()
                    End If
                Else
                    Me.Close()
                End If

        End Select

    End Sub

    Private Sub griglia_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles griglia.CellClick
        DatiModificati = True
    End Sub
End Class
