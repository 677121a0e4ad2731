Imports System.Reflection

''' <summary>
''' Maps > Map editor (frmMapEditor, ProgettoGalteroMap, DisplayParam, Configurazione), opened as
''' MainForm opens it after File > Connect, driven through its controls and handlers, checked on
''' the form and on TBL_MAPPEAMBIENTI / TBL_MAPPECONTROLLI.
''' </summary>
<Collection("db")>
Public Class MapsTests
    ''' <summary>
    ''' Covers public and non-public instance members, so Chiama reaches protected On... methods and
    ''' private handlers with the same lookup.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>Two rooms with three controls, two maps (the first the default) and one control placed.</summary>
    Private Shared Sub Prepara()
        ' Placed controls and maps are cleared before the controls and rooms they refer to.
        Svuota("TBL_MAPPECONTROLLI", "TBL_MAPPEAMBIENTI", "TBL_LISTACONTROLLI", "TBL_MENU")
        Esegui("INSERT INTO TBL_MENU (IDAMBIENTE, DESCRIZIONE, POSIZIONE) VALUES (1, 'Cucina', 1)")
        Esegui("INSERT INTO TBL_MENU (IDAMBIENTE, DESCRIZIONE, POSIZIONE) VALUES (2, 'Giardino', 2)")
        ' Controls 10 and 11 belong to room 1 (Cucina) and control 12 to room 2 (Giardino). The
        ' editor's grid shows one room's controls at a time.
        Esegui("INSERT INTO TBL_LISTACONTROLLI (IDCONTROLLO, IDAMBIENTE, DESCRIZIONE, TIPOCONTROLLO, ICONA) VALUES (10, 1, 'Luce tavolo', 1, '1')")
        Esegui("INSERT INTO TBL_LISTACONTROLLI (IDCONTROLLO, IDAMBIENTE, DESCRIZIONE, TIPOCONTROLLO, ICONA) VALUES (11, 1, 'Telecamera', 40, '8')")
        Esegui("INSERT INTO TBL_LISTACONTROLLI (IDCONTROLLO, IDAMBIENTE, DESCRIZIONE, TIPOCONTROLLO, ICONA) VALUES (12, 2, 'Irrigatore', 59, '17')")
        ' Map 1 has IDTELECAMERA '1', which the editor shows as the default map, and DSC2 holds
        ' its name in the second web language. Map 2 has MAPTYPE 1, shown by cbMapType.
        Esegui("INSERT INTO TBL_MAPPEAMBIENTI (ID, DESCRIZIONE, IDTELECAMERA, ORDINE, MAPTYPE, DSC2) VALUES ('1', 'Piano terra', '1', 0, 0, 'Ground floor')")
        Esegui("INSERT INTO TBL_MAPPEAMBIENTI (ID, DESCRIZIONE, IDTELECAMERA, ORDINE, MAPTYPE) VALUES ('2', 'Esterno', '0', 1, 1)")
        ' Picture3 places control 10 on map 1. LOCATION holds percentages of the picture, so 25
        ' puts its left edge at a quarter of the width.
        Esegui("INSERT INTO TBL_MAPPECONTROLLI (IDOGGETTO, AMBIENTEID, CONTROLLOID, LOCATION, PARAMETRILAYOUT) VALUES ('Picture3', '1', '10', '25;50', 'PREFISSO:a|SUFFISSO:b')")
    End Sub

    ''' <summary>
    ''' Maps > Map editor as MainForm opens it, after File > Connect, on the job's thread. The test
    ''' host is not the program: My.Application.Info is pointed at ZenleLin, beside which the map
    ''' icons lie.
    ''' </summary>
    Private Shared Function ApriEditor() As frmMapEditor
        ' My.MyProject.Application of the program is a non-public static property. The
        ' AssemblyInfo behind My.Application.Info is kept in the field m_AssemblyInfo, two base
        ' types up. Replacing it with one built on the program's assembly makes Info describe the
        ' program instead of the test host.
        Dim app = GetType(Modulo).Assembly.GetType("ZenleLin.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim info As New ApplicationServices.AssemblyInfo(GetType(Modulo).Assembly)
        app.GetType().BaseType.BaseType.GetField("m_AssemblyInfo", NP).SetValue(app, info)
        ' The menu click opens the Impostazioni dialog, which the Risposte handler answers by
        ' connecting. The messages raised while connecting are cleared, so tests see only the
        ' editor's.
        Dim mf = StartTests.Principale()
        mf.ImpostazioniToolStripMenuItem.PerformClick()
        Messaggi.Clear()
        Return Riapri(mf)
    End Function

    Private Shared Function Riapri(ByVal mf As MainForm) As frmMapEditor
        ' Clic raises the click as the item itself would, and DoEvents lets the editor open before
        ' the check.
        Clic(mf.MapEditorToolStripMenuItem)
        Application.DoEvents()
        ' The wait window gives the windows back when it ends.
        Assert.True(mf.Enabled)
        ' The editor is taken as the first MDI child, so no other child may be open before it.
        Return CType(mf.MdiChildren(0), frmMapEditor)
    End Function

    ''' <summary>Connects, then answers the input boxes and file dialogs with the given texts, in order.</summary>
    Private Shared Function Risposte(ByVal ParamArray testi() As String) As Func(Of Form, DialogResult)
        ' Each dialog consumes one answer, in order; once they run out, the dialog gets Cancel.
        Dim coda As New Queue(Of String)(testi)
        Dim connetti = StartTests.Connessione()
        Return Function(d As Form) As DialogResult
                   ' The connection dialog never consumes an answer, so the texts serve only the
                   ' editor's dialogs.
                   If TypeOf d Is Impostazioni Then Return connetti(d)
                   If coda.Count = 0 Then Return DialogResult.Cancel
                   Dim testo = coda.Dequeue()
                   ' A DropDown combo marks a file dialog, where the text goes in as the file name
                   ' and Open is pressed. Otherwise the first TextBox of the input box receives
                   ' the text.
                   Dim nome = d.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                   If nome IsNot Nothing Then
                       nome.Text = testo
                       d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                   Else
                       d.Controls.OfType(Of TextBox).First().Text = testo
                   End If
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>A click on a control or menu item of the editor (raised as the control raises it).</summary>
    Private Shared Sub Clic(ByVal c As Object)
        ' OnClick is protected, so it is called through Chiama by reflection.
        Chiama(c, "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Sub Chiama(ByVal o As Object, ByVal nome As String, ByVal ParamArray args() As Object)
        ' Finds the method by name among the NP members and invokes it, with args as its
        ' parameters.
        o.GetType().GetMethod(nome, NP).Invoke(o, args)
    End Sub

    Private Shared Function Mappa(ByVal id As String) As DataRow
        ' Returns the first row of the project's map table with that ID; an id with no row throws
        ' at index 0.
        Return Variabili.progetto.TabellaAmbienti.Select("ID = '" & id & "'")(0)
    End Function

    <Fact>
    Public Sub EditorApreProgettoAmbientiEIcone()
        ' Opening selects map 1 and fills the grid with the first room's two controls.
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       Assert.Equal({"Piano terra", "Esterno"}, f.ListMappe.Items.Cast(Of TipoAmbiente).Select(Function(m) m.Descrizione))
                       Assert.Equal(0, f.ListMappe.SelectedIndex)
                       Assert.Equal(2, f.cmbAmbienti.Items.Count)
                       Assert.Equal(2, f.Griglia.ActiveSheet.RowCount)
                       Assert.Equal("Telecamera", f.Griglia.ActiveSheet.Cells(1, 1).Text)
                       Assert.True(f.ImageListControlliSmall.Images.ContainsKey(f.ListView1.Items(1).ImageKey))
                       Assert.Equal("Picture3", f.PictureBox1.Controls(0).Name)
                       ' LOCATION 25;50 gives left = width × 0.25, e.g. 200 on an 800-pixel
                       ' picture.
                       Assert.Equal(CInt(f.PictureBox1.Width * 0.25), f.PictureBox1.Controls(0).Left)
                       ' Map 1 is the default through IDTELECAMERA '1' and has MAPTYPE 0.
                       Assert.True(f.cbDefault.Checked)
                       Assert.False(f.cbMapType.Checked)
                       Assert.Empty(Messaggi)
                   End Sub, dialoghi:=Risposte())
    End Sub

    <Fact>
    Public Sub NomiMappeNellaLinguaWeb()
        Prepara()
        ' With multilanguage on and language 2, map 1 shows its DSC2 name. Map 2 has no DSC2 and
        ' keeps its description.
        Esegui("UPDATE TBL_PARAMETERS SET VAL = '1' WHERE PAR = 'usemultilanguages'")
        Esegui("UPDATE TBL_PARAMETERS SET VAL = '2' WHERE PAR = 'Lang'")
        Try
            SuFinestra(Sub()
                           Dim f = ApriEditor()
                           Assert.Equal({"Ground floor", "Esterno"}, f.ListMappe.Items.Cast(Of TipoAmbiente).Select(Function(m) m.Descrizione))
                       End Sub, dialoghi:=Risposte())
        Finally
            ' Prepara does not touch TBL_PARAMETERS, so the Finally puts back multilanguage off
            ' and language 1 even when an assert fails.
            Esegui("UPDATE TBL_PARAMETERS SET VAL = '0' WHERE PAR = 'usemultilanguages'")
            Esegui("UPDATE TBL_PARAMETERS SET VAL = '1' WHERE PAR = 'Lang'")
        End Try
    End Sub

    <Fact>
    Public Sub NuovaMappaConIdSuccessivo()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' The new map takes id 3, one past the highest (2), and the name typed in
                       ' the input box. It is shown selected and with no controls.
                       Clic(f.btnNuovo)
                       Assert.Equal(3, f.ListMappe.Items.Count)
                       Assert.Equal("Primo piano", f.ListMappe.SelectedItem.Descrizione)
                       Assert.Equal(3, f.ListMappe.SelectedItem.Id)
                       Assert.Equal(0, f.PictureBox1.Controls.Count)
                   End Sub, dialoghi:=Risposte("Primo piano"))
    End Sub

    <Fact>
    Public Sub NuovaMappaRifiutaCaratteriENomiDoppi()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' The three answers are a name containing "@", an empty answer and the
                       ' first map's name in capitals. The expected messages are ID_MSGIMED046
                       ' then ID_MSGIMED023, and the map count stays at 2.
                       Clic(f.btnNuovo)
                       Clic(f.btnNuovo)
                       Assert.Equal(2, f.ListMappe.Items.Count)
                       Assert.Equal({Traduci("ID_MSGIMED046"), Traduci("ID_MSGIMED023")}, Messaggi)
                   End Sub, dialoghi:=Risposte("Casa@", "", "PIANO TERRA"))
    End Sub

    <Fact>
    Public Sub RinominaSpostaEliminaMappeEChiedeDiSalvare()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' The selected map 1 is renamed Terra, moved down, then moved up again.
                       ' btnElimina then deletes it together with its control Picture3.
                       Clic(f.btnRinomina)
                       Clic(f.btnGiu)
                       Assert.Equal({"Esterno", "Terra"}, f.ListMappe.Items.Cast(Of TipoAmbiente).Select(Function(m) m.Descrizione))
                       Assert.Equal(1, f.ListMappe.SelectedIndex)
                       Clic(f.btnSu)
                       Assert.Equal(0, f.ListMappe.SelectedIndex)
                       Clic(f.btnElimina)
                       Assert.Equal({"Esterno"}, f.ListMappe.Items.Cast(Of TipoAmbiente).Select(Function(m) m.Descrizione))
                       Assert.Equal(0, Variabili.progetto.TabellaControlli.Rows.Count)
                       ' Cleared so that only the close messages are compared: the save question
                       ' (answered Yes through risposta) and the saved notice.
                       Messaggi.Clear()
                       f.Close()
                       Assert.Equal({Traduci("ID_MSGIMED037"), Traduci("ID_MSGIMED028")}, Messaggi)
                   End Sub, risposta:=DialogResult.Yes, dialoghi:=Risposte("Terra"))
        ' The save on close wrote the deletion, leaving no placed control and one map.
        Assert.Equal(0, Leggi("SELECT * FROM TBL_MAPPECONTROLLI").Rows.Count)
        Assert.Equal("Esterno", Leggi("SELECT DESCRIZIONE FROM TBL_MAPPEAMBIENTI").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SpostataInSuLaMappaTieneLaSuaPlanimetria()
        Prepara()
        Dim ms As New IO.MemoryStream
        ' A 40×30 JPEG becomes the plan of map 2, passed to the query as a parameter.
        Call New Bitmap(40, 30).Save(ms, Imaging.ImageFormat.Jpeg)
        Modulo.cu.execQueryVar("UPDATE TBL_MAPPEAMBIENTI SET IMMAGINE2 = ? WHERE ID = '2'", ms.ToArray())
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' Moving map 2 to the top must keep its plan keyed by id "2", so the
                       ' picture box shows the 40-pixel image.
                       f.ListMappe.SelectedIndex = 1
                       Clic(f.btnSu)
                       Assert.Equal("Esterno", f.ListMappe.SelectedItem.Descrizione)
                       Assert.NotNull(Variabili.progetto.GetImage("2"))
                       Assert.Equal(40, f.PictureBox1.Image.Width)
                   End Sub, dialoghi:=Risposte())
    End Sub

    <Fact>
    Public Sub PlanimetriaGrandeSalvataJpegNeiLimiti()
        Prepara()
        ' A 2560×1440 PNG, picked in the file dialog that the double click opens.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "planimetria_h6.png")
        Call New Bitmap(2560, 1440).Save(file, Imaging.ImageFormat.Png)
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       Chiama(f.PictureBox1, "OnDoubleClick", EventArgs.Empty)
                       Assert.Equal(2560, f.PictureBox1.Image.Width)
                       ' ImageIsNew marks map 1's plan as changed until it is saved.
                       Assert.Equal(1, Variabili.progetto.ImageIsNew("1"))
                       Clic(f.SaveToolStripButton)
                   End Sub, dialoghi:=Risposte(file))
        ' The stored plan starts with the JPEG start marker FF D8 and is halved to 1280×720,
        ' keeping the 16:9 ratio. It also fits within 262144 bytes (256 KiB).
        Dim dati = CType(Leggi("SELECT IMMAGINE2 FROM TBL_MAPPEAMBIENTI WHERE ID = '1'").Rows(0)(0), Byte())
        Assert.Equal({&HFF, &HD8}, dati.Take(2).Select(Function(b) CInt(b)))
        Dim img = Image.FromStream(New IO.MemoryStream(dati))
        Assert.Equal(New Size(1280, 720), img.Size)
        Assert.True(dati.Length <= 262144)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ControlloTrascinatoDallaGrigliaSelezionatoSpostatoEliminato()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' Choosing room 2 in the combo fills the grid with Irrigatore at row 0. The
                       ' drop must then produce a row for control 12, taken from the grid's
                       ' current row.
                       f.cmbAmbienti.SelectedIndex = 1
                       Dim dgv = f.Griglia.Controls.OfType(Of DataGridView).First()
                       dgv.CurrentCell = dgv(1, 0)
                       ' DragEventArgs carries screen coordinates, so the picture-box point 100,60
                       ' is converted first.
                       Dim a = f.PictureBox1.PointToScreen(New Point(100, 60))
                       Chiama(f, "PictureBox1_DragDrop", f.PictureBox1, New DragEventArgs(New DataObject("pippo"), 0, a.X, a.Y, DragDropEffects.Copy, DragDropEffects.Copy))
                       Dim icona = f.PictureBox1.Controls("Picture4")
                       Dim riga = Variabili.progetto.TabellaControlli.Select("IDOGGETTO = 'Picture4'")(0)
                       ' AmbienteID holds the map id 1, not the control's room 2. The new icon is
                       ' Picture4, the next name after Picture3.
                       Assert.Equal({"1", "12", "59"}, {riga("AmbienteID"), riga("ControlloID"), riga("TipoControllo")})
                       ' X is stored as a percentage of the picture width, rounded to 10 decimals.
                       Assert.Equal(Math.Round(icona.Left / f.PictureBox1.Width * 100, 10), Variabili.progetto.XOggetto("Picture4"))

                       f.SelezionaPictureBox(icona, EventArgs.Empty)
                       Assert.EndsWith("12 - Irrigatore (Giardino)", f.TextBox1.Text)
                       Dim sx = icona.Left
                       ' Mouse down at 5,5 and up at 45,25, in icon coordinates, move the icon 40
                       ' pixels right. X is then recomputed from the new left edge.
                       f.mdown(icona, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                       f.mmove(icona, New MouseEventArgs(MouseButtons.Left, 0, 45, 25, 0))
                       f.mup(icona, New MouseEventArgs(MouseButtons.Left, 1, 45, 25, 0))
                       Assert.Equal(sx + 40, icona.Left)
                       Assert.Equal(Math.Round((sx + 40) / f.PictureBox1.Width * 100, 10), Variabili.progetto.XOggetto("Picture4"))

                       ' The Delete key, with Yes as the answer, disposes the icon and removes its
                       ' row, leaving only Picture3's.
                       Chiama(f, "OnKeyUp", New KeyEventArgs(Keys.Delete))
                       Assert.True(icona.IsDisposed)
                       Assert.Equal(1, Variabili.progetto.TabellaControlli.Rows.Count)
                   End Sub, risposta:=DialogResult.Yes, dialoghi:=Risposte())
    End Sub

    <Fact>
    Public Sub PrefissoESuffissoDaDoppioClic()
        Prepara()
        Dim visti As String = ""
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' The layout dialog opens with prefix a and suffix b, split from
                       ' PREFISSO:a|SUFFISSO:b. The new texts are stored with their spaces kept.
                       f.mdclick(f.PictureBox1.Controls("Picture3"), EventArgs.Empty)
                       Assert.Equal("a;b", visti)
                       Assert.Equal("PREFISSO:Lux |SUFFISSO: %", Variabili.progetto.OggettoLeggiParametriLayout("Picture3"))
                   End Sub, dialoghi:=Function(d As Form) As DialogResult
                                          If TypeOf d Is Impostazioni Then Return StartTests.Connessione()(d)
                                          ' The first two text boxes are the prefix and suffix,
                                          ' and AcceptButton confirms them.
                                          Dim t = d.Controls.OfType(Of TextBox).ToList()
                                          visti = t(0).Text & ";" & t(1).Text
                                          t(0).Text = "Lux "
                                          t(1).Text = " %"
                                          CType(d.AcceptButton, Button).PerformClick()
                                          Return DialogResult.OK
                                      End Function)
    End Sub

    <Fact>
    Public Sub MappaPredefinitaETipoTrend()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' Selecting map 2 shows its trend type without marking the project changed.
                       ' Making it default and clearing its type do mark it.
                       f.ListMappe.SelectedIndex = 1
                       Assert.True(f.cbMapType.Checked)
                       Assert.False(Variabili.progetto.ProjectChanged)
                       Clic(f.cbDefault)
                       f.cbMapType.Checked = False
                       Assert.True(Variabili.progetto.ProjectChanged)
                       ' The default moves at once: IDTelecamera becomes 0 on map 1 and 1 on map
                       ' 2, before anything is saved.
                       Assert.Equal({"0", "1"}, {Mappa("1")("IDTelecamera"), Mappa("2")("IDTelecamera")})
                       Clic(f.SaveToolStripButton)
                   End Sub, dialoghi:=Risposte())
        Assert.Equal({"0", "1"}, Leggi("SELECT IDTELECAMERA FROM TBL_MAPPEAMBIENTI ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
        Assert.Equal({0, 0}, Leggi("SELECT MAPTYPE FROM TBL_MAPPEAMBIENTI ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
    End Sub

    <Fact>
    Public Sub SalvaERiapreConGliStessiControlliSenzaChiedere()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       Dim icona = f.PictureBox1.Controls("Picture3")
                       ' Dragging by 30,20 and saving shows only the saved notice. Closing then
                       ' adds no question, because nothing is left unsaved.
                       f.mdown(icona, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                       f.SelezionaPictureBox(icona, EventArgs.Empty)
                       f.mmove(icona, New MouseEventArgs(MouseButtons.Left, 0, 30, 20, 0))
                       f.mup(icona, New MouseEventArgs(MouseButtons.Left, 1, 30, 20, 0))
                       Dim posto = icona.Location
                       Clic(f.SaveToolStripButton)
                       Assert.Equal({Traduci("ID_MSGIMED028")}, Messaggi)
                       f.Close()
                       Assert.Equal(1, Messaggi.Count)
                       ' Reopened from the same main form, the editor reads back the saved
                       ' position and layout.
                       Dim g = Riapri(CType(Application.OpenForms("MainForm"), MainForm))
                       Assert.Equal(posto, g.PictureBox1.Controls("Picture3").Location)
                       Assert.Equal("PREFISSO:a|SUFFISSO:b", Variabili.progetto.OggettoLeggiParametriLayout("Picture3"))
                   End Sub, dialoghi:=Risposte())
        ' The save kept both maps and left Picture3 on map 1.
        Assert.Equal(2, Leggi("SELECT * FROM TBL_MAPPEAMBIENTI").Rows.Count)
        Assert.Equal("1", Leggi("SELECT AMBIENTEID FROM TBL_MAPPECONTROLLI WHERE IDOGGETTO = 'Picture3'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub SalvataggioFallitoNonDiceMemorizzatoERestaDaSalvare()
        Prepara()
        SuFinestra(Sub()
                       Dim f = ApriEditor()
                       ' A map with a non-numeric ID goes straight into the table after the editor
                       ' has loaded. The save then ends with a message starting with ID_MSGIMED024
                       ' and no saved notice.
                       Esegui("INSERT INTO TBL_MAPPEAMBIENTI (ID, DESCRIZIONE) VALUES ('X', 'Non numerica')")
                       Clic(f.cbDefault)
                       Clic(f.SaveToolStripButton)
                       Assert.Single(Messaggi)
                       Assert.StartsWith(Traduci("ID_MSGIMED024"), Messaggi(0))
                       f.Close()
                       ' The project stays marked changed, so closing asks to save again.
                       Assert.Equal(Traduci("ID_MSGIMED037"), Messaggi(1))
                   End Sub, dialoghi:=Risposte())
        ' The failed save left both tables as they were, plus the inserted map.
        Assert.Equal(1, Leggi("SELECT * FROM TBL_MAPPECONTROLLI").Rows.Count)
        Assert.Equal(3, Leggi("SELECT * FROM TBL_MAPPEAMBIENTI").Rows.Count)
    End Sub

    <Fact>
    Public Sub ParametriDelVisualizzatoreSalvatiERiletti()
        Prepara()
        ' The folder is emptied and given a default configuration. DesignApplicationPath points
        ' the parameters dialog at it and is restored in the Finally.
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "galteromap_h6")
        If IO.Directory.Exists(cartella) Then IO.Directory.Delete(cartella, True)
        IO.Directory.CreateDirectory(cartella)
        AppSettings.ResetConfig()
        AppSettings.SalvaConfig(cartella)
        Dim prima = Modulo.DesignApplicationPath
        Modulo.DesignApplicationPath = cartella
        Dim letti As String = ""
        ' volta tells the first opening, which edits and saves, apart from the second, which reads
        ' the values back.
        Dim volta As Integer = 0
        Try
            SuFinestra(Sub()
                       Dim f = ApriEditor()
                       Clic(f.ToolStripButtonParametri)
                       Clic(f.ToolStripButtonParametri)
                   End Sub, dialoghi:=Function(d As Form) As DialogResult
                                          If TypeOf d Is Impostazioni Then Return StartTests.Connessione()(d)
                                          Dim c = CType(d, Configurazione)
                                          volta += 1
                                          If volta = 1 Then
                                              c.txtGalteroUrl.Text = "http://casa/galtero"
                                              c.txtLayoutR1.Text = "20"
                                              c.cmbLogLevel.SelectedIndex = 2
                                              c.chkkeyboard.Checked = True
                                              c.btnSalva.PerformClick()
                                          Else
                                              letti = c.txtGalteroUrl.Text & ";" & c.txtLayoutR1.Text & ";" & c.cmbLogLevel.SelectedIndex & ";" & c.chkkeyboard.Checked
                                          End If
                                          ' Cancel closes each dialog; the first one has already
                                          ' saved through btnSalva.
                                          Return DialogResult.Cancel
                                      End Function)
        Finally
            Modulo.DesignApplicationPath = prima
        End Try
        ' The viewer URL comes back with a trailing slash added. Layout 20, log level index 2 and
        ' the keyboard flag are read back unchanged.
        Assert.Equal("http://casa/galtero/;20;2;True", letti)
    End Sub
End Class
