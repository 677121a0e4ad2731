' Drives a four-step wizard that imports bus points into the database. Next and Prev change
' stepNumber, and ImpostaPagina then shows the panel for that step and runs its work. Step 1
' locates the bus configuration program, step 2 takes the bus database file, and step 3 locates
' the XML schema. Step 4 calls ElaboraModuli, which turns the schema and bus file into a preview
' grid and a list of SQL statements in insUpdRows. Finish runs those statements through
' InserisciPunti. bypassCancelExit is set before any programmatic Close so that FormClosing skips
' its confirmation prompt.
Imports System.IO
Imports System.Diagnostics
Imports System.Resources
Imports System.Threading
Imports ZenleLin.Globali

Public Class FrmVlpWizard
    ''' <summary>
    ''' Current wizard page. Button handlers keep it between 1 and numSteps before ImpostaPagina
    ''' reads it.
    ''' </summary>
    Dim stepNumber As Integer = 1
    ''' <summary>
    ''' Full path of the bus configuration program. It stays empty until step 1 finds it or the user
    ''' picks it, and an empty value makes step 1 search again.
    ''' </summary>
    Dim velbuslinkexe As String = ""
    Dim velbuslinkexeName As String = ""
    ''' <summary>
    ''' When True, FormClosing closes without asking. It is set right before every Close the code
    ''' triggers itself, after errors and after a successful import.
    ''' </summary>
    Dim bypassCancelExit As Boolean = False
    ''' <summary>
    ''' Upper limit for stepNumber and the total shown in the "n di 4" label. ImpostaPagina has
    ''' Cases only for 1 to 4.
    ''' </summary>
    Dim numSteps As Integer = 4
    Dim fileVlb As String = ""
    ''' <summary>
    ''' Default schema path under the startup folder. Step 3 may replace it with the first match
    ''' found by search or with a file the user picks.
    ''' </summary>
    Dim fileShema As String = Path.Combine(Application.StartupPath, "IPerSetDBSchema.xml")
    Dim myProcess As Process = New Diagnostics.Process()
    Dim vlp As ImportSchemaVlp
    Dim vlbDevice As String = ""
    ''' <summary>
    ''' SQL statements built by ElaboraModuli and run in order by InserisciPunti.
    ''' </summary>
    Dim insUpdRows As List(Of String)

    Private Sub FrmVlpWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Paints a vertical gradient into a bitmap the size of Panel1 at load time and uses it as
        ' the panel background. The Graphics is disposed once drawing ends, and the bitmap stays
        ' in use.
        Dim bmp As Bitmap = New Bitmap(SplitContainer1.Panel1.Width, SplitContainer1.Panel1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.FillRectangle(New Drawing2D.LinearGradientBrush(SplitContainer1.Panel1.ClientRectangle, Color.WhiteSmoke, Color.LightGray, Drawing2D.LinearGradientMode.Vertical), SplitContainer1.Panel1.ClientRectangle)
        SplitContainer1.Panel1.BackgroundImage = bmp
        g.Dispose()

        stepNumber = 1
        velbuslinkexe = ""
        velbuslinkexeName = "VelbusLink.exe"
        bypassCancelExit = False
        vlbDevice = ""
        insUpdRows = New List(Of String)
        ' Shows step 1 at once, so the program search runs as soon as the form loads.
        ImpostaPagina()


    End Sub
    ''' <summary>
    ''' Hides every panel and resets Finish and Next first, then the chosen Case turns on only its
    ''' own panel and buttons. Each step therefore starts from the same state, whichever direction
    ''' the user came from.
    ''' </summary>
    Private Sub ImpostaPagina()
        pnlStep1.Visible = False
        pnlStep2.Visible = False
        pnlStep3.Visible = False
        pnlStep4.Visible = False
        btFinish.Visible = False
        btNext.Visible = True

        Select Case stepNumber
            Case 1
                btPrev.Enabled = False
                btNext.Enabled = True

                labPasso.Text = "1 di " + numSteps.ToString()
                pnlStep1.Visible = True
                pnlStep1.Dock = DockStyle.Fill

                'se il programma di configurazione del bus non è ancora stato trovato proviamo a cercarlo
                If velbuslinkexe.Trim() = "" Then
                    'cerco prima nella cartella "c:\program file (x86)\Velleman"
                    Dim risultatoRicerca As List(Of String) = Me.CercaFile("C:\Program Files (x86)\Velleman", velbuslinkexeName)
                    ' Only the first folder is searched recursively first. The second folder is
                    ' tried only when the first gives no match.
                    If (risultatoRicerca.Count <= 0) Then
                        risultatoRicerca = Me.CercaFile("C:\Program Files\Velleman", velbuslinkexeName)
                    End If
                    'se non l'ho trovato chiedo all'utente dove si trova
                    If (risultatoRicerca.Count <= 0) Then
                        Dim answer As DialogResult = MessageBox.Show("Il programma di configurazione " + velbuslinkexeName + " non è stato trovato nei percorsi standard. Vuoi caricarlo da altra posizione?", "Configuratore bus non trovato", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        ' If the user answers No, the path stays empty and the form stays open.
                        ' The search then runs again the next time step 1 is shown.
                        If (answer = DialogResult.Yes) Then
                            OpenFileDialog1.FileName = velbuslinkexeName
                            OpenFileDialog1.Filter = "|*.exe"
                            answer = OpenFileDialog1.ShowDialog()
                            If (answer = DialogResult.OK) Then
                                velbuslinkexe = OpenFileDialog1.FileName
                            Else
                                MessageBox.Show("Configuratore per bus non trovato: impossibile continuare.", "Configuratore bus non trovato", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ' Set before Close so that FormClosing does not ask the user to
                                ' confirm leaving.
                                bypassCancelExit = True
                                Me.Close()
                            End If
                        End If

                    Else
                        ' Several matches are possible because CercaFile searches subfolders. The
                        ' first one returned is used.
                        velbuslinkexe = risultatoRicerca.Item(0)
                    End If

                End If
            Case 2
                btPrev.Enabled = True
                btNext.Enabled = True
                pnlStep2.Visible = True
                pnlStep2.Dock = DockStyle.Fill
                labPasso.Text = "2 di " + numSteps.ToString()
                ' Shows the bus file chosen earlier, so going back to step 2 keeps the selection.
                txtVlpFileName.Text = fileVlb
            Case 3
                btPrev.Enabled = True
                btNext.Enabled = True
                labPasso.Text = "3 di " + numSteps.ToString()
                pnlStep3.Visible = True
                pnlStep3.Dock = DockStyle.Fill
                'se il file xml di definizione degli schemi non è ancora stato trovato proviamo a cercarlo
                Dim risultatoRicerca As List(Of String) = Me.CercaFile(Application.StartupPath, Path.GetFileName(fileShema))
                ' Only a Yes followed by OK in the dialog keeps this True. Any other answer ends
                ' the wizard with an error.
                Dim proseguiEsecuzione As Boolean = True
                If (risultatoRicerca.Count <= 0) Then

                    Dim answer As DialogResult = MessageBox.Show("Il file XML con lo schema dei moduli '" + Path.GetFileName(fileShema) + "' non è stato trovato nei percorsi standard. Vuoi caricarlo da altra posizione?", "Schema moduli non trovato", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If (answer = DialogResult.Yes) Then
                        OpenFileDialog1.FileName = Path.GetFileName(fileShema)
                        OpenFileDialog1.Filter = "|*.xml"
                        answer = OpenFileDialog1.ShowDialog()
                        If (answer = DialogResult.OK) Then
                            fileShema = OpenFileDialog1.FileName
                        Else
                            proseguiEsecuzione = False
                        End If
                    Else
                        proseguiEsecuzione = False
                    End If
                Else
                    fileShema = risultatoRicerca.Item(0)
                End If

                If proseguiEsecuzione = False Then
                    MessageBox.Show("File XML schema moduli non trovato: impossibile continuare.", "Schema moduli non trovato", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bypassCancelExit = True
                    Me.Close()
                End If


            Case 4
                btPrev.Enabled = True
                ' Next is disabled and hidden on the last page, so Finish is the only way forward.
                btNext.Enabled = False
                btNext.Visible = False
                btFinish.Visible = True
                labPasso.Text = "4 di " + numSteps.ToString()
                pnlStep4.Visible = True
                pnlStep4.Dock = DockStyle.Fill
                ' Rebuilds the preview and the statement list on every visit to step 4, so options
                ' changed on earlier pages take effect.
                Me.ElaboraModuli()
            Case Else
                ' Reached only if stepNumber falls outside 1 to 4, for example if numSteps is
                ' raised without adding a matching Case.
                MsgBox("Unknown exception: invalid step")
        End Select
    End Sub
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub
    Private Sub FrmVlpWizard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closes started by the code set bypassCancelExit first. Cancel, the window close box and
        ' any other close path ask for confirmation, and No keeps the form open.
        If Me.bypassCancelExit = False Then
            Dim answer As DialogResult = MessageBox.Show("Sei sicuro di voler abbandonare la procedura?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If (answer = DialogResult.No) Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the full paths of every file named FileName in DirectoryName and all its subfolders.
    ''' A missing directory gives an empty list, and callers test Count and take item 0.
    ''' </summary>
    Private Function CercaFile(ByVal DirectoryName As String, FileName As String) As List(Of String)
        Dim res As List(Of String) = New List(Of String)
        Dim cartella As DirectoryInfo
        Dim fileTrovati() As FileInfo
        Dim file As FileInfo
        Dim ris As List(Of String) = New List(Of String)

        cartella = New System.IO.DirectoryInfo(DirectoryName)
        If Not System.IO.Directory.Exists(DirectoryName) Then
            Return res
        End If
        ' With SearchOption.AllDirectories, a match in any subfolder counts. FileName may also
        ' hold wildcards, since it is passed as a search pattern.
        fileTrovati = cartella.GetFiles(FileName, SearchOption.AllDirectories)
        For Each file In fileTrovati
            ris.Add(file.FullName)
        Next

        Return ris
    End Function
    Private Sub ElaboraModuli()
        ' The list and the grid are cleared first, so a run that fails and returns early leaves no
        ' statements from an earlier visit.
        insUpdRows = New List(Of String)
        grigliaDatiPreview.DataSource = Nothing
        Try
            ' Each error check follows its load call, and the bus file is read only after the
            ' schema loaded without error.
            vlp = New ImportSchemaVlp(fileShema, fileVlb)
            vlp.CaricaSchemaPerVLP()
            If (vlp.ErrorCode <> ISVLP_ERRORS.NoError) Then
                MsgBox("Impossibile continuare per errore:" + vlp.ErrorMessage)
                Return
            End If
            vlp.CaricaDatabaseXmlVLP()
            If (vlp.ErrorCode <> ISVLP_ERRORS.NoError) Then
                MsgBox("Impossibile continuare per errore:" + vlp.ErrorMessage)
                Return
            End If
            ' Fills vlp.Inserts, which the code below walks twice. The checkbox value is passed on
            ' to choose whether only used points are imported.
            vlp.GeneraInsertPunti(cbImportaSoloUtilizzati.Checked)
            '------------------------------------------------
            'da qua in poi inserisco i dati nel dbe
            '------------------------------------------------

            'trovo il dispositivo 
            Dim vlbDevices As New DataSet
            Globali.cu.readQuery("select dv.ID DEVID from TBL_DEVICES dv inner join TBL_DRIVERDESC dr on dv.DRIVERID = dr.ID and dr.DRIVERTYPE=33", vlbDevices)
            ' With no matching device, the wizard closes, because every tag query below is keyed
            ' on that device ID.
            If (vlbDevices.Tables(0).Rows.Count <= 0) Then
                MessageBox.Show("Attenzione: dispositivo non trovato: si prega di creare il dispositivo associato al driver ", "No device", MessageBoxButtons.OK, MessageBoxIcon.Error)
                bypassCancelExit = True
                Me.Close()
                Return
            End If
            Dim vlbDeviceRow As DataRow
            ' If several devices match, the loop keeps the ID of the last row returned.
            For Each vlbDeviceRow In vlbDevices.Tables(0).Rows
                vlbDevice = vlbDeviceRow("DEVID").ToString()
            Next
            vlp.device = vlbDevice
            'carico tutti i tag esistenti sul dispositivo e ne faccio un oggetto appropriato
            Dim tagPresenti As New VlbTagPresenti
            Dim venTags As New DataSet
            ' The device ID is embedded with single quotes doubled, so an ID of a'b becomes 'a''b'
            ' inside the literal.
            Globali.cu.readQuery("select ID,DESCRIPTION,SLAVEID,ADDRESS,TYPE from TBL_TAGS where ID_DEVICE='" + vlbDevice.Replace("'", "''") + "' order by SLAVEID,ADDRESS ", venTags)
            Dim tagRow As DataRow
            Dim tagCorrente As VlbTag
            For Each tagRow In venTags.Tables(0).Rows
                tagCorrente = New VlbTag()

                tagCorrente.id = tagRow("ID").ToString()
                tagCorrente.desc = tagRow("DESCRIPTION").ToString()
                ' SLAVEID and ADDRESS are trimmed here because CercaTag later compares them with
                ' the import's Indirizzo and NumContatto.
                tagCorrente.slaveid = tagRow("SLAVEID").ToString().Trim()
                tagCorrente.addr = tagRow("ADDRESS").ToString().Trim()

                tagPresenti.items.Add(tagCorrente)
                'se il tag è una sonda va cercata in tutta la lista dell'importazione e se c'è va sovrascritto il suo id 
                'perchè il suo id nel dbvel è sempre uguale allo slaveid quindi non è detto che trovando la corrispondeza
                'di addr e slaveid permetta di trovare anche il suo id come invece avviene per tutte le altre voci del db
                If tagRow("TYPE").ToString() = "SONDA" Then
                    ' This runs while the tags load, before the insert or update decision.
                    ' Matching probe entries therefore already carry the database ID in the
                    ' preview and in the generated statements.
                    Dim inserimento As Inserimenti
                    For Each inserimento In vlp.Inserts
                        ' Matches on the probe's trimmed SLAVEID only, and every matching entry of
                        ' type SONDA gets the ID.
                        If inserimento.Tipo = "SONDA" And inserimento.Indirizzo = tagRow("SLAVEID").ToString().Trim() Then
                            inserimento.IdPunto = tagRow("ID").ToString()
                        End If
                    Next
                End If

            Next

            'creo la struttura per mostrare in griglia le mie modifiche
            Dim dsGriglia As New DataSet
            ' One preview row is added for each statement added to insUpdRows, so the grid shows
            ' exactly what Finish will run.
            dsGriglia.Tables.Add("PUNTI")
            dsGriglia.Tables("PUNTI").Columns.Add("ID", GetType(String))
            dsGriglia.Tables("PUNTI").Columns.Add("DESCRIZIONE", GetType(String))
            dsGriglia.Tables("PUNTI").Columns.Add("AZIONE", GetType(String))
            dsGriglia.Tables("PUNTI").Columns.Add("TIPO", GetType(String))
            Dim rigaGriglia As DataRow

            Dim queryCorrente As String
            Dim aggiornaSePresente As Boolean = cbAggiornaPuntiGiaImportati.Checked
            'verifico quali inserimenti sono da fare e quali si possono bypassare perchè sono gia presenti
            insUpdRows = New List(Of String)
            Dim ins As Inserimenti
            For Each ins In vlp.Inserts
                tagCorrente = New VlbTag
                ' A tag whose id is empty after trimming is treated as not present on the device.
                tagCorrente = tagPresenti.CercaTag(ins.Indirizzo, ins.NumContatto)
                'se c'è già evito di inserire il punto altrimento lo si crea
                If Not tagCorrente.id.Trim().Equals("") Then
                    'aggiornaSePresente = true => anche se già esiste va aggiornato
                    'aggiornaSePresente = false => se già esiste non va aggiornato
                    If aggiornaSePresente Then
                        ' Existing points produce an UPDATE only when the checkbox is ticked. If
                        ' it is not ticked, they are skipped and appear neither in the grid nor in
                        ' insUpdRows.
                        queryCorrente = vlp.ReplaceUpdateString(ins, tagCorrente.id)
                        insUpdRows.Add(queryCorrente)

                        rigaGriglia = dsGriglia.Tables("PUNTI").NewRow()
                        rigaGriglia.Item("ID") = tagCorrente.id
                        rigaGriglia.Item("DESCRIZIONE") = ins.Descrizione
                        rigaGriglia.Item("AZIONE") = "UPDATE"
                        rigaGriglia.Item("TIPO") = ins.Tipo
                        dsGriglia.Tables("PUNTI").Rows.Add(rigaGriglia)

                    End If
                Else
                    ' New points get an INSERT, and the preview shows the ID carried by the import
                    ' entry.
                    queryCorrente = vlp.ReplaceInsertString(ins)
                    insUpdRows.Add(queryCorrente)

                    rigaGriglia = dsGriglia.Tables("PUNTI").NewRow()
                    rigaGriglia.Item("ID") = ins.IdPunto
                    rigaGriglia.Item("DESCRIZIONE") = ins.Descrizione
                    rigaGriglia.Item("AZIONE") = "INSERT"
                    rigaGriglia.Item("TIPO") = ins.Tipo
                    dsGriglia.Tables("PUNTI").Rows.Add(rigaGriglia)
                End If

            Next
            ' The table itself is the source (Mono's grid ignores a DataMember). The designer columns
            ' bind by DataPropertyName to ID, DESCRIZIONE, AZIONE and TIPO, so these table column
            ' names must stay the same.
            grigliaDatiPreview.DataSource = dsGriglia.Tables("PUNTI")
            ' Column widths are fitted to the cell contents after binding, ignoring the headers.
            grigliaDatiPreview.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As Exception
            MessageBox.Show("Generic Error: " + ex.Message + " " + If(ex.InnerException Is Nothing, "", ex.InnerException.ToString()), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the statements one at a time in list order. An exception stops the loop at the failing
    ''' statement, shows the error and leaves the form open.
    ''' </summary>
    Private Sub InserisciPunti()
        Try
            Dim s As String
            For Each s In insUpdRows
                Globali.cu.execQuery(s)
            Next
            Thread.Sleep(2000)
            MessageBox.Show("Elaborazione terminata correttamente", "Elaborazione terminata", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Set before Close, so finishing the import does not trigger the leave confirmation.
            bypassCancelExit = True
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Generic Error: " + ex.Message + " " + If(ex.InnerException Is Nothing, "", ex.InnerException.ToString()), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the user picks a file in the dialog. With bypassMessage True, the
    ''' question and the failure message are both skipped, and the dialog opens at once.
    ''' </summary>
    Private Function LoadVlpFile(ByVal bypassMessage As Boolean) As Boolean
        Dim risposta As DialogResult = DialogResult.Yes
        If bypassMessage = False Then
            risposta = MessageBox.Show("Il file del database IPerBus '" + fileVlb + "' non è stato trovato nei percorsi standard. Vuoi caricarlo da altra posizione?", "Database bus non trovato", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If
        If risposta = DialogResult.Yes Then
            OpenFileDialog1.FileName = fileVlb
            ' Two filter entries, IPB first, so the dialog opens on .ipb files.
            OpenFileDialog1.Filter = "IPB File|*.ipb|VLP File|*.vlp"
            risposta = OpenFileDialog1.ShowDialog()
            If (risposta = DialogResult.OK) Then
                fileVlb = OpenFileDialog1.FileName
                txtVlpFileName.Text = fileVlb
            Else
                If bypassMessage = False Then
                    MessageBox.Show("Database bus non trovato: impossibile continuare.", "Configuratore bus non trovato", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False
            End If
        Else
            ' Reached when the user answers No to the question, so no dialog opens.
            Return False
        End If
        Return True
    End Function
    Private Sub btNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNext.Click
        ' Leaving step 2 requires an existing bus file. An empty or stale fileVlb makes
        ' File.Exists False, and the user is asked for it.
        If stepNumber = 2 Then
            'se il file del database di IPerBus non c'è più cerco di caricarlo dall'utente prima di proseguire
            If Not File.Exists(fileVlb) Then
                Dim res = LoadVlpFile(False)
                If res = False Then
                    'se falisce il caricamento fermo qua la procedura
                    Return
                End If
            End If
        End If
        stepNumber = stepNumber + 1
        ' Clamped so that a click on the last step keeps it at 4. For example 4 + 1 = 5 becomes 4.
        If stepNumber > numSteps Then stepNumber = numSteps
        ImpostaPagina()
    End Sub
    Private Sub btPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrev.Click
        stepNumber = stepNumber - 1
        ' Same clamp at the bottom, so 1 - 1 = 0 becomes 1.
        If stepNumber < 1 Then stepNumber = 1
        ImpostaPagina()
    End Sub
    Private Sub StartVelbuslink()
        ' Going back to step 1 searches again only when velbuslinkexe is empty. A path that no
        ' longer exists stays as it is.
        If Not File.Exists(velbuslinkexe) Then
            MessageBox.Show("Impossibile aprire il programma " + velbuslinkexe, "Configuratore bus non trovato", MessageBoxButtons.OK, MessageBoxIcon.Error)
            stepNumber = 1
            ImpostaPagina()
            Return
        End If

        myProcess = New Diagnostics.Process()
        ' With UseShellExecute False, the file is started directly as an executable rather than
        ' through the shell.
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.FileName = velbuslinkexe
        myProcess.StartInfo.CreateNoWindow = False
        myProcess.Start()
        btPrev.Enabled = False
        btNext.Enabled = False
        ' Lets the disabled buttons repaint before WaitForExit blocks the UI thread until the
        ' program ends.
        Application.DoEvents()
        myProcess.WaitForExit()
        btPrev.Enabled = True
        btNext.Enabled = True
        Application.DoEvents()
        myProcess.Close()
    End Sub
    Private Sub btModificaBus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btModificaBus.Click
        StartVelbuslink()
    End Sub
    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        Dim risposta As DialogResult = MessageBox.Show("Procedere all'inserimento dei punti trovati?", "Finish", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If risposta = DialogResult.Yes Then
            InserisciPunti()
        End If

    End Sub
    Private Sub btVlpFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btVlpFileName.Click
        ' Used as a browse button. The result is ignored, and a cancelled dialog leaves fileVlb
        ' unchanged.
        LoadVlpFile(True)
    End Sub
End Class
