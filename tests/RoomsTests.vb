Imports System.Reflection
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

''' <summary>
''' Configura > Ambienti: the rooms, the controls of a room and the tag dialogs behind the
''' PulsanteTag button, driven through the form as MainForm opens it.
''' </summary>
<Collection("db")>
Public Class RoomsTests
    ''' <summary>
    ''' Reflection flags that reach private and public instance members; they are used to call the
    ''' form's event handlers and to read private fields such as DatiModificati and _grid.
    ''' </summary>
    Private Const NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    ' GAmbienti / GDettaglio columns
    Private Const A_TIPO = 1, A_NOME = 3, A_ML = 4, A_POS = 5, A_SCEN = 7, A_NOWEB = 8
    ''' <summary>
    ''' Columns of GDettaglio. PulsanteTag reads P_ELENCO by default; dialogs that write their
    ''' string into the tag column are read through P_TAG instead.
    ''' </summary>
    Private Const P_CTRL = 2, P_NOME = 3, P_CMD = 6, P_TAG = 7, P_BTN = 8, P_ELENCO = 10, P_SCEN = 13

    ''' <summary>
    ''' Gives every test the same start: the tables it touches are emptied (the last entry only for
    ''' TEMPLATE parameters), and the license allows 10 rooms and 10 elements per room, with
    ''' single-language names and the webcam enabled. Tests that need other values change them after
    ''' calling this.
    ''' </summary>
    Private Shared Sub Prepara()
        Svuota("TBL_LISTACONTROLLI", "TBL_MENU", "TBL_TAGS", "TBL_DEVICES", "TBL_DRIVERDESC", "TBL_XPARAMETERS WHERE PAR LIKE 'TEMPLATE%'")
        Modulo.MaxAmbienti = 10
        Modulo.MaxElementiPerAmbiente = 10
        Modulo.UseMultiLangControls = False
        Modulo.LicUseWebcam = 1
    End Sub

    ''' <summary>
    ''' Connects, then runs the statement with its ? placeholders filled from valori in order.
    ''' </summary>
    Private Shared Sub Sql(ByVal testo As String, ByVal ParamArray valori() As Object)
        Connetti()
        Modulo.cu.execQueryVar(testo, valori)
    End Sub

    ''' <summary>A tag on a device of a driver of the given driver type.</summary>
    Private Shared Sub NuovoTag(ByVal id As String, ByVal tipo As String, Optional ByVal devtype As String = Nothing, Optional ByVal drivertype As Integer = 1, Optional ByVal indirizzo As String = Nothing)
        ' Driver DRVn and device DEVn are created only the first time a driver type is used. The
        ' device address is '10.0.0.' joined to the type by SQL ||, so type 16 gives 10.0.0.16.
        ' The tag description is "Tag " & id, which the dialogs list as "U1 - Tag U1".
        If Leggi("SELECT ID FROM TBL_DRIVERDESC WHERE ID = 'DRV" & drivertype & "'").Rows.Count = 0 Then
            Sql("INSERT INTO TBL_DRIVERDESC (ID, DRIVERTYPE) VALUES (?, ?)", "DRV" & drivertype, drivertype)
            Sql("INSERT INTO TBL_DEVICES (ID, DESCRIPTION, DRIVERID, IPADDRESS, FIELD03) VALUES (?, ?, ?, '10.0.0.' || ?, 'jpg')", "DEV" & drivertype, "Device " & drivertype, "DRV" & drivertype, drivertype)
        End If
        Sql("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, DEVTYPE, ID_DEVICE, ADDRESS) VALUES (?, ?, ?, ?, ?, ?)", id, "Tag " & id, tipo, devtype, "DEV" & drivertype, indirizzo)
    End Sub

    Private Shared Sub NuovoAmbiente(ByVal id As Integer, ByVal nome As String, ByVal posizione As Integer, ByVal tipo As Integer)
        ' ICONA stores the room type as text and TIPOAMBIENTE as a number, so tipo 4 gives ICONA
        ' '4' and TIPOAMBIENTE 4.
        Sql("INSERT INTO TBL_MENU (IDAMBIENTE, DESCRIZIONE, POSIZIONE, ICONA, TIPOAMBIENTE) VALUES (?, ?, ?, ?, ?)", id, nome, posizione, CStr(tipo), tipo)
    End Sub

    Private Shared Sub NuovoControllo(ByVal ambiente As Integer, ByVal nome As String, ByVal posizione As Integer, ByVal tipoControllo As Integer, ByVal comando As Integer, ByVal tag As String)
        ' tipoControllo goes into ICONA as text and comando into TIPOCONTROLLO, so
        ' NuovoControllo(1, "x", 1, 10, 24, t) stores ICONA '10' and TIPOCONTROLLO 24.
        Sql("INSERT INTO TBL_LISTACONTROLLI (IDAMBIENTE, DESCRIZIONE, POSIZIONE, ICONA, TIPOCONTROLLO, TAG) VALUES (?, ?, ?, ?, ?, ?)", ambiente, nome, posizione, CStr(tipoControllo), comando, tag)
    End Sub

    ' ---- the form, as MainForm opens it ----

    ''' <summary>
    ''' Mono's WindowsFormsSynchronizationContext posts to the thread of one shared control, made by
    ''' the thread that first touched Application (any test may do it on the runner's thread), so
    ''' the wait window would never hear that its job ended: the UI thread gets a context that posts
    ''' to itself.
    ''' </summary>
    Private Class ContestoFinestra
        Inherits Threading.SynchronizationContext
        ''' <summary>
        ''' CreateControl forces the handle on the thread building the context, so BeginInvoke and
        ''' Invoke work before any form is shown and always run on that thread.
        ''' </summary>
        Private ReadOnly c As New Control
        Public Sub New()
            c.CreateControl()
        End Sub
        ''' <summary>
        ''' Post queues the callback and returns at once; Send below blocks until the callback has
        ''' run on the control's thread.
        ''' </summary>
        Public Overrides Sub Post(ByVal d As Threading.SendOrPostCallback, ByVal state As Object)
            c.BeginInvoke(d, state)
        End Sub
        Public Overrides Sub Send(ByVal d As Threading.SendOrPostCallback, ByVal state As Object)
            c.Invoke(d, state)
        End Sub
    End Class

    ''' <summary>
    ''' Must be called on the window thread inside SuFinestra, because the context it installs posts
    ''' to the thread that calls it.
    ''' </summary>
    Private Shared Function Apri() As Ambienti
        ' With AutoInstall off, creating the first control does not replace the context installed
        ' on the next line.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(New ContestoFinestra)
        ' Under the test host My.Application.Info names the VB runtime: make it name the program (res\img lies next to it).
        Dim app = GetType(Modulo).Assembly.GetType("ZenleLin.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ' m_AssemblyInfo is private, so it is replaced by reflection with an AssemblyInfo built
        ' from the assembly that holds Modulo.
        GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", NP).SetValue(app, New ApplicationServices.AssemblyInfo(GetType(Modulo).Assembly))
        ' The skin, as MainForm sets it; the test host runs from the SDK folder, the skin shipped
        ' with the program lies next to the tests.
        Modulo.TellSkin("Default")
        ' Every non-null picture path is moved from the startup folder to the test base directory,
        ' whose trailing slash is trimmed so no separator is doubled: "<startup>/res/img/a.png"
        ' becomes "<base>/res/img/a.png".
        For i As Integer = 0 To Modulo.ListaPics.Length - 1
            If Modulo.ListaPics(i) IsNot Nothing Then Modulo.ListaPics(i) = Modulo.ListaPics(i).Replace(Application.StartupPath, AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c))
        Next
        Dim f As New Ambienti()
        f.WindowState = FormWindowState.Maximized
        ' The form is shown maximised, and DoEvents lets its load handlers fill the grids before a
        ' test reads them.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Foglio(ByVal f As Form, ByVal nome As String) As SheetView
        ' Searches the whole control tree for the spread by name and returns its active sheet;
        ' indexing (0) throws when no control has that name.
        Return CType(f.Controls.Find(nome, True)(0), FpSpread).ActiveSheet
    End Function

    Private Shared Function Ctl(ByVal f As Form, ByVal nome As String) As Control
        Return f.Controls.Find(nome, True)(0)
    End Function

    Private Shared Sub Evento(ByVal f As Object, ByVal gestore As String, ByVal e As Object)
        ' Calls a handler by name with Nothing as the sender, so the handlers driven this way must
        ' rely on the event arguments only.
        f.GetType().GetMethod(gestore, NP).Invoke(f, New Object() {Nothing, e})
    End Sub

    Private Shared Sub Pulsante(ByVal f As Form, ByVal barra As String, ByVal etichetta As String)
        Dim tb As ToolBar = CType(Ctl(f, barra), ToolBar)
        ' The handler name follows the toolbar: "ToolBar" goes to ToolBar_ButtonClick, "ToolBar1"
        ' to ToolBar1_ButtonClick_1, and any other name to ToolBar2_ButtonClick. The button is
        ' found by its Tag, and First throws if no button has that Tag.
        Dim gestore As String = If(barra = "ToolBar", "ToolBar_ButtonClick", If(barra = "ToolBar1", "ToolBar1_ButtonClick_1", "ToolBar2_ButtonClick"))
        Evento(f, gestore, New ToolBarButtonClickEventArgs(tb.Buttons.Cast(Of ToolBarButton).First(Function(b) CStr(b.Tag) = etichetta)))
    End Sub

    ''' <summary>The grid the user sees.</summary>
    Private Shared Function Griglia(ByVal f As Form, ByVal nome As String) As DataGridView
        ' The spread keeps the DataGridView it displays in a private _grid field, which is read
        ' here so that edits go through the grid's own editing controls.
        Return CType(GetType(FpSpread).GetField("_grid", NP).GetValue(Ctl(f, nome)), DataGridView)
    End Function

    ''' <summary>Picks an item of a combo cell by its text in the grid's drop-down, as the user does.</summary>
    Private Shared Sub Scegli(ByVal f As Form, ByVal nome As String, ByVal r As Integer, ByVal c As Integer, ByVal testo As String)
        Dim g = Griglia(f, nome)
        ' BeginEdit opens the cell's editor, which must be a ComboBox. The assertion fails when
        ' the text is not among its items, and EndEdit commits the choice.
        g.CurrentCell = g.Rows(r).Cells(c)
        g.BeginEdit(True)
        Dim cb = CType(g.EditingControl, ComboBox)
        Assert.True(cb.Items.Contains(testo), testo & " not offered")
        cb.SelectedItem = testo
        g.EndEdit()
        ' DoEvents lets the form's change handlers react to the committed value before the caller
        ' continues.
        Application.DoEvents()
    End Sub

    Private Shared Sub Scrivi(ByVal f As Form, ByVal r As Integer, ByVal c As Integer, ByVal valore As Object)
        ' The change handler is called with the row and column after the value is set, so the form
        ' updates the row as it would after a user edit.
        Foglio(f, "GDettaglio").Cells(r, c).Value = valore
        Evento(f, "GDettaglio_Change", New ChangeEventArgs(r, c))
    End Sub

    ''' <summary>Opens a room with one control and clicks its PulsanteTag (volte times); dialogo answers the tag dialog.</summary>
    Private Shared Function PulsanteTag(ByVal tipoControllo As Integer, ByVal comando As Integer, ByVal tag As String, ByVal dialogo As Func(Of Form, DialogResult), Optional ByVal colonna As Integer = P_ELENCO, Optional ByVal risposta As DialogResult = DialogResult.OK, Optional ByVal volte As Integer = 1) As String
        ' The room is always id 1 of type 4, holding a single control in row 0 of GDettaglio.
        NuovoAmbiente(1, "Sala", 1, 4)
        NuovoControllo(1, "Elemento", 1, tipoControllo, comando, tag)
        Dim risultato As String = Nothing
        SuFinestra(Sub()
                       Dim f = Apri()
                       ' The result is the cell text after the first click only. Further clicks
                       ' reopen the dialog, so a test can check from inside the second dialog what
                       ' the first one saved.
                       For i As Integer = 1 To volte
                           Evento(f, "GDettaglio_ButtonClicked", New EditorNotifyEventArgs(0, P_BTN))
                           If i = 1 Then risultato = Foglio(f, "GDettaglio").Cells(0, colonna).Text
                       Next
                   End Sub, risposta:=risposta, dialoghi:=dialogo)
        ' An empty string means the dialog left the cell empty.
        Return risultato
    End Function

    Private Shared Function Cmb(ByVal f As Form, ByVal nome As String) As ComboBox
        Return CType(Ctl(f, nome), ComboBox)
    End Function

    ''' <summary>
    ''' Clicks a button of dialog f as the next message (so the boxes it opens get answered); a
    ''' dialog the click leaves open is then cancelled.
    ''' </summary>
    Private Shared Function Clic(ByVal f As Form, ByVal nome As String) As DialogResult
        ' "OK" is searched by caption among the form's direct Button children, and First throws
        ' when none matches; any other name is searched by control name through the whole tree.
        Dim b As Button = If(nome = "OK", f.Controls.OfType(Of Button)().First(Function(x) x.Text = "OK"), CType(Ctl(f, nome), Button))
        Return Dopo(f, Sub()
                          b.PerformClick()
                          ' If the click left the dialog open, for example after a validation
                          ' message, setting Cancel closes it so the test does not hang.
                          If f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
                      End Sub)
    End Function

    ''' <summary>Runs azione on dialog f as the next message: dialogs and boxes it opens get answered.</summary>
    Private Shared Function Dopo(ByVal f As Form, ByVal azione As Action) As DialogResult
        ' BeginInvoke needs the dialog's handle and returns at once; the action runs once the
        ' dialog's message loop is pumping, so the boxes it opens can be answered.
        f.BeginInvoke(azione)
        Return DialogResult.None
    End Function

    Private Shared Sub Salva(ByVal f As Form)
        ' Saves through the button tagged SALVA on the main toolbar.
        Pulsante(f, "ToolBar", "SALVA")
    End Sub

    ' ---- 1. rooms ----

    <Fact>
    Public Sub Ambienti_NuovoAmbiente_ProssimoIdPosizioneIconaESalvataggio()
        Prepara()
        ' One room with id 5 at position 3 already exists; row 1 of GAmbienti is the empty row
        ' where the new room is entered.
        NuovoAmbiente(5, "Sala", 3, 4)
        Dim icona As Object = Nothing
        SuFinestra(Sub()
                       Dim f = Apri()
                       Dim g = Foglio(f, "GAmbienti")
                       Assert.Equal("Sala", g.Cells(0, A_NOME).Text)
                       Scegli(f, "GAmbienti", 1, A_TIPO, "Cucina")
                       ' The cell type is captured inside the window, so the assertion below can
                       ' check that choosing the type set an icon image.
                       icona = g.Cells(1, 0).CellType
                       Dim celle = Griglia(f, "GAmbienti").Rows(1).Cells
                       ' Column 0 is shown as an image cell and the scenario column as a check box
                       ' cell.
                       Assert.IsType(Of DataGridViewImageCell)(celle(0))
                       Assert.IsType(Of DataGridViewCheckBoxCell)(celle(A_SCEN))
                       g.Cells(1, A_NOME).Text = "Cucina nuova"
                       g.Cells(1, A_SCEN).Value = True
                       g.Cells(1, A_NOWEB).Value = True
                       Salva(f)
                   End Sub)
        Assert.Empty(Messaggi)
        Assert.NotNull(CType(icona, GeneralCellType).BackgroundImage)
        ' The new room is expected under id 7 with position 4, after the existing room's 3.
        ' Kitchen (Cucina) is type 3, stored as 3 and as ICONA "3", and both check boxes are saved
        ' as 1.
        Dim r = Leggi("SELECT * FROM TBL_MENU WHERE IDAMBIENTE = 7").Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("Cucina nuova", r(0)("DESCRIZIONE"))
        Assert.Equal(4, CInt(r(0)("POSIZIONE")))
        Assert.Equal(3, CInt(r(0)("TIPOAMBIENTE")))
        Assert.Equal("3", r(0)("ICONA"))
        Assert.Equal(1, CInt(r(0)("BINSCENARIO")))
        Assert.Equal(1, CInt(r(0)("NASCONDIINWEB")))
        ' The room that was there before is kept, giving two rows.
        Assert.Equal(2, Leggi("SELECT * FROM TBL_MENU").Rows.Count)
    End Sub

    <Fact>
    Public Sub Ambienti_Rinomina_TieneIdEControlli()
        Prepara()
        NuovoAmbiente(5, "Sala", 1, 4)
        ' The control belongs to room 5, so the rename must keep the room's id for the control to
        ' stay attached.
        NuovoControllo(5, "Tapparella", 1, 10, 10, "S:A;G:B;T:0;")
        SuFinestra(Sub()
                       Dim f = Apri()
                       Foglio(f, "GAmbienti").Cells(0, A_NOME).Text = "Salotto"
                       Salva(f)
                   End Sub)
        Assert.Equal("Salotto", Leggi("SELECT DESCRIZIONE FROM TBL_MENU WHERE IDAMBIENTE = 5").Rows(0)(0))
        Dim c = Leggi("SELECT * FROM TBL_LISTACONTROLLI").Rows
        Assert.Equal(1, c.Count)
        Assert.Equal(5, CInt(c(0)("IDAMBIENTE")))
        ' The control's TAG string comes through the save unchanged.
        Assert.Equal("S:A;G:B;T:0;", c(0)("TAG"))
    End Sub

    <Fact>
    Public Sub Ambienti_SalvataggioFallito_NonToccaIlDatabase()
        Prepara()
        NuovoAmbiente(5, "Sala", 1, 4)
        NuovoControllo(5, "Tapparella", 1, 10, 10, "S:A;G:B;T:0;")
        Dim modificati As Boolean = False
        SuFinestra(Sub()
                       Dim f = Apri()
                       ' Not a number: the room's insert fails.
                       Dim g = Griglia(f, "GAmbienti")
                       g.CurrentCell = g.Rows(0).Cells(A_POS)
                       g.BeginEdit(True)
                       ' Text typed into the position editor; the grid accepts it, but the save is
                       ' expected to fail on it.
                       g.EditingControl.Text = "1a"
                       g.EndEdit()
                       ' The current cell moves off the position column before saving.
                       g.CurrentCell = g.Rows(0).Cells(A_NOME)
                       Salva(f)
                       ' DatiModificati is read by reflection; it must stay True after the failed
                       ' save.
                       modificati = CBool(f.GetType().GetField("DatiModificati", NP).GetValue(f))
                   End Sub)
        Assert.True(modificati)
        ' The name and the single control of room 5 are unchanged, so the failed save did not
        ' touch the database.
        Assert.Equal("Sala", Leggi("SELECT DESCRIZIONE FROM TBL_MENU WHERE IDAMBIENTE = 5").Rows(0)(0))
        Assert.Equal(1, Leggi("SELECT * FROM TBL_LISTACONTROLLI WHERE IDAMBIENTE = 5").Rows.Count)
    End Sub

    <Fact>
    Public Sub Ambienti_NomiInCinqueLingue()
        Prepara()
        ' With multi-language names on, the button in column A_ML opens the MultiLangDesc dialog
        ' answered below.
        Modulo.UseMultiLangControls = True
        SuFinestra(Sub()
                       Dim f = Apri()
                       Scegli(f, "GAmbienti", 0, A_TIPO, "Cucina")
                       Evento(f, "GAmbienti_ButtonClicked", New EditorNotifyEventArgs(0, A_ML))
                       Salva(f)
                   End Sub, dialoghi:=Function(d)
                                          Dim ml = CType(d, MultiLangDesc)
                                          Ctl(ml, "txtIT").Text = "Cucina"
                                          Ctl(ml, "txtEN").Text = "Kitchen"
                                          Ctl(ml, "txtES").Text = "Cocina"
                                          Ctl(ml, "txtRU").Text = "Kukhnya"
                                          Ctl(ml, "txtDE").Text = "Kuche"
                                          CType(Ctl(ml, "btConfirm"), Button).PerformClick()
                                          Return DialogResult.OK
                                      End Function)
        Dim r = Leggi("SELECT * FROM TBL_MENU").Rows(0)
        Assert.Equal("Cucina", r("DESCRIZIONE"))
        ' The Italian text goes to DESCRIZIONE; English, Spanish, Russian and German go to DSC2,
        ' DSC4, DSC7 and DSC8 in that order.
        Assert.Equal("Kitchen|Cocina|Kukhnya|Kuche", String.Join("|", r("DSC2"), r("DSC4"), r("DSC7"), r("DSC8")))
    End Sub

    <Fact>
    Public Sub Ambienti_EliminaAmbienteConISuoiControlli()
        Prepara()
        NuovoAmbiente(1, "Bagno", 1, 1)
        NuovoAmbiente(2, "Garage", 2, 5)
        NuovoControllo(1, "Luce bagno", 1, 10, 10, "S:A;G:B;T:0;")
        NuovoControllo(2, "Porta garage", 1, 10, 10, "S:C;G:D;T:0;")
        SuFinestra(Sub()
                       Dim f = Apri()
                       ' Delete on ToolBar1 acts on the first room, whose name appears in the
                       ' first message; the Yes answer confirms it.
                       Pulsante(f, "ToolBar1", "ELIMINA")
                       Application.DoEvents()
                       Salva(f)
                   End Sub, risposta:=DialogResult.Yes)
        Assert.Contains("Bagno", Messaggi(0))
        ' Only room 2 remains, and the control of the deleted room goes with it.
        Assert.Equal("2", CStr(Leggi("SELECT IDAMBIENTE FROM TBL_MENU").Rows.Cast(Of DataRow).Single()(0)))
        Assert.Equal("Porta garage", Leggi("SELECT DESCRIZIONE FROM TBL_LISTACONTROLLI").Rows.Cast(Of DataRow).Single()(0))
    End Sub

    <Fact>
    Public Sub Ambienti_Annulla_RicaricaDalDatabase()
        Prepara()
        NuovoAmbiente(1, "Bagno", 1, 1)
        Dim nome As String = Nothing
        SuFinestra(Sub()
                       Dim f = Apri()
                       Foglio(f, "GAmbienti").Cells(0, A_NOME).Text = "Altro"
                       ' Cancel is answered Yes and reloads the grid from the database, bringing
                       ' back "Bagno" in place of the edit.
                       Pulsante(f, "ToolBar", "ANNULLA")
                       nome = Foglio(f, "GAmbienti").Cells(0, A_NOME).Text
                   End Sub, risposta:=DialogResult.Yes)
        Assert.Equal("Bagno", nome)
        Assert.Equal("Bagno", Leggi("SELECT DESCRIZIONE FROM TBL_MENU").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Ambienti_LimitiDiLicenza_RigheDisponibili()
        Prepara()
        Modulo.MaxAmbienti = 3
        Modulo.MaxElementiPerAmbiente = 4
        NuovoAmbiente(1, "Bagno", 1, 1)
        Dim righe As Integer, punti As Integer
        SuFinestra(Sub()
                       Dim f = Apri()
                       righe = Foglio(f, "GAmbienti").RowCount
                       punti = Foglio(f, "GDettaglio").RowCount
                   End Sub)
        ' The grids offer as many rows as the license allows (3 rooms, 4 elements), even though
        ' only one room exists.
        Assert.Equal(3, righe)
        Assert.Equal(4, punti)
    End Sub

    ' ---- 2. controls of a room ----

    <Fact>
    Public Sub Controlli_NuovaLuceConComandoETag_SalvataInListaControlli()
        Prepara()
        NuovoTag("L1", "DO")
        NuovoAmbiente(1, "Cucina", 1, 3)
        Dim comandi() As String = Nothing
        SuFinestra(Sub()
                       Dim f = Apri()
                       Dim d = Foglio(f, "GDettaglio")
                       ' The choice of control type sets the command list offered in P_CMD,
                       ' captured for the check that the bi-tag command ID_TIPCMD58 is offered for
                       ' a light.
                       Scegli(f, "GDettaglio", 0, P_CTRL, "Luce")
                       comandi = CType(d.Cells(0, P_CMD).CellType, ComboBoxCellType).Items
                       Scegli(f, "GDettaglio", 0, P_CMD, CStr(Modulo.Traduci("ID_TIPCMD1")))
                       Assert.False(d.Cells(0, P_TAG).Locked)
                       ' The tag cell shows "id - description"; Scrivi sends the same value to the
                       ' change handler.
                       d.Cells(0, P_TAG).Text = "L1 - Tag L1"
                       Scrivi(f, 0, P_TAG, d.Cells(0, P_TAG).Value)
                       d.Cells(0, P_NOME).Text = "Luce tavolo"
                       Scrivi(f, 0, P_NOME, "Luce tavolo")
                       Scrivi(f, 0, P_SCEN, True)
                       Salva(f)
                   End Sub)
        Assert.Empty(Messaggi)
        Assert.Contains(CStr(Modulo.Traduci("ID_TIPCMD58")), comandi)
        Dim r = Leggi("SELECT * FROM TBL_LISTACONTROLLI").Rows.Cast(Of DataRow).Single()
        ' TAG keeps only the id "L1" from "L1 - Tag L1". TIPOCONTROLLO is command 1 and ICONA is
        ' control type 1; the scenario is on, while password and web hiding stay 0.
        Assert.Equal("Luce tavolo|1|1|L1|1|39|1|0|0", String.Join("|", r("DESCRIZIONE"), r("TIPOCONTROLLO"), r("POSIZIONE"), r("TAG"), r("ICONA"), r("ICONAGUI"), r("BINSCENARIO"), r("REQUIREPASSWORD"), r("NASCONDIINWEB")))
        Assert.Equal(1, CInt(r("IDAMBIENTE")))
    End Sub

    <Fact>
    Public Sub Controlli_MultimediaETermostatoDuemmegiOfferti()
        Prepara()
        ' A thermostat tag on driver type 10, so the thermostat command has a tag to work with.
        NuovoTag("T1", "TERMO DUEMMEGI", , 10)
        NuovoAmbiente(1, "Sala", 1, 4)
        Dim letti As New List(Of String)
        SuFinestra(Sub()
                       Dim f = Apri()
                       Dim d = Foglio(f, "GDettaglio")
                       Scegli(f, "GDettaglio", 0, P_CTRL, CStr(Modulo.Traduci("ID_TIPCTRL6")))
                       ' The command list for the first control type is captured, and the next
                       ' lines set a thermostat control in row 1.
                       letti.AddRange(CType(d.Cells(0, P_CMD).CellType, ComboBoxCellType).Items)
                       Scegli(f, "GDettaglio", 1, P_CTRL, CStr(Modulo.Traduci("ID_TIPCTRL2")))
                       Scegli(f, "GDettaglio", 1, P_CMD, CStr(Modulo.Traduci("ID_TIPCMD29")))
                       ' The command's own dialog, not a list of tags, fills the control.
                       letti.Add(d.Cells(1, 12).Text & "|" & d.Cells(1, P_BTN).Locked)
                   End Sub)
        Assert.Contains(Traduci("ID_TIPCMD9"), letti)
        Assert.Contains(Traduci("ID_TIPCMD33"), letti)
        ' Column 12 must show the expected command name, and the PulsanteTag button must stay
        ' unlocked.
        Assert.Contains("DUEMMEGI TERMOSTATO|False", letti)
    End Sub

    <Fact>
    Public Sub Controlli_Elimina()
        Prepara()
        NuovoAmbiente(1, "Sala", 1, 4)
        NuovoControllo(1, "Primo", 1, 10, 10, "S:A;G:B;T:0;")
        NuovoControllo(1, "Secondo", 2, 10, 10, "S:C;G:D;T:0;")
        SuFinestra(Sub()
                       Dim f = Apri()
                       ' The first control is made the active row, so Delete on ToolBar2 removes
                       ' "Primo", confirmed by the Yes answer.
                       Foglio(f, "GDettaglio").ActiveRowIndex = 0
                       Pulsante(f, "ToolBar2", "ELIMINA")
                       Salva(f)
                   End Sub, risposta:=DialogResult.Yes)
        Assert.Equal("Secondo", Leggi("SELECT DESCRIZIONE FROM TBL_LISTACONTROLLI").Rows.Cast(Of DataRow).Single()(0))
    End Sub

    <Fact>
    Public Sub Controlli_SenzaPunti_NonSalvaEIndicaLaRiga()
        Prepara()
        NuovoAmbiente(1, "Sala", 1, 4)
        NuovoControllo(1, "Primo", 1, 10, 10, "S:A;G:B;T:0;")
        SuFinestra(Sub()
                       Dim f = Apri()
                       ' Clearing P_ELENCO leaves the control without points, so saving must fail.
                       Scrivi(f, 0, P_ELENCO, "")
                       Scrivi(f, 0, P_NOME, "Cambiato")
                       Salva(f)
                   End Sub)
        ' The message names the room and gives row '1' for sheet row 0, counting rows from 1.
        Assert.Equal("Errore nella compilazione dei controlli in ambiente 'Sala', riga '1': Non sono stati specificati punti", Modulo.WaitErrorMessage)
        ' The control's name in the database is unchanged, so the failed save wrote nothing.
        Assert.Equal("Primo", Leggi("SELECT DESCRIZIONE FROM TBL_LISTACONTROLLI").Rows(0)(0))
    End Sub

    ' ---- 3. the tag dialogs behind PulsanteTag (each reads back the saved string) ----

    <Fact>
    Public Sub Dialogo_Tapparella()
        Prepara()
        NuovoTag("U1", "DO")
        NuovoTag("U2", "DO")
        Dim letto As String = ""
        ' In "S:U2;G:U1;T:1;", S is the tag for cmbSale, G the tag for cmbScende, and T 1 selects
        ' interlock. Swapping the tags and choosing standard must save "S:U1;G:U2;T:0;".
        Dim r = PulsanteTag(10, 10, "S:U2;G:U1;T:1;", Function(d)
                                                        Dim t = CType(d, Tapparella)
                                                        letto = Cmb(d, "cmbSale").Text & "|" & Cmb(d, "cmbScende").Text & "|" & CType(Ctl(d, "rbgTipoInterlock"), RadioButton).Checked
                                                        Cmb(d, "cmbSale").SelectedItem = "U1 - Tag U1"
                                                        Cmb(d, "cmbScende").SelectedItem = "U2 - Tag U2"
                                                        CType(Ctl(d, "rbgTipoStandard"), RadioButton).Checked = True
                                                        Return Clic(d, "btnOK")
                                                    End Function)
        Assert.Equal("U2 - Tag U2|U1 - Tag U1|True", letto)
        Assert.Equal("S:U1;G:U2;T:0;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Tapparella_StessoTagRifiutato()
        Prepara()
        NuovoTag("U1", "DO")
        ' With one tag and an empty string, clicking OK with nothing chosen gives both messages in
        ' this order. Clic then cancels, so the cell stays empty.
        Dim r = PulsanteTag(10, 10, "", Function(d) Clic(d, "btnOK"))
        Assert.Equal("I tags associati devono essere diversi|Associare un tag per ogni impostazione", String.Join("|", Messaggi))
        Assert.Equal("", r)
    End Sub

    <Fact>
    Public Sub Dialogo_TZona()
        Prepara()
        NuovoTag("Z1", "TZONA", "1", 4)
        NuovoTag("Z2", "TZONA", "1", 4)
        Dim letto As String = ""
        ' Same S/G layout as the shutter without a T part; the tags are zone tags with DEVTYPE "1"
        ' on driver type 4.
        Dim r = PulsanteTag(10, 24, "S:Z2;G:Z1;", Function(d)
                                                     letto = Cmb(d, "cmbSale").Text & "|" & Cmb(d, "cmbScende").Text
                                                     Cmb(d, "cmbSale").SelectedItem = "Z1 - Tag Z1"
                                                     Cmb(d, "cmbScende").SelectedItem = "Z2 - Tag Z2"
                                                     Return Clic(d, "btnOK")
                                                 End Function)
        Assert.Equal("Z2 - Tag Z2|Z1 - Tag Z1", letto)
        Assert.Equal("S:Z1;G:Z2;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Termostato2MG()
        Prepara()
        NuovoTag("T1", "TERMO DUEMMEGI", , 10)
        NuovoTag("T2", "TERMO DUEMMEGI", , 10)
        NuovoTag("S1", "SONDA DUEMMEGI", , 10)
        Dim letto As String = ""
        ' Only the thermostat changes, from T2 to T1; the probe in SONDA keeps S1.
        Dim r = PulsanteTag(2, 29, "TERM:T2;SONDA:S1;", Function(d)
                                                           letto = Cmb(d, "cmbTermostato").Text
                                                           Cmb(d, "cmbTermostato").SelectedItem = "T1 - Tag T1"
                                                           Return Clic(d, "btnOK")
                                                       End Function)
        Assert.Equal("T2 - Tag T2", letto)
        Assert.Equal("TERM:T1;SONDA:S1;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_TermostatoPlus()
        Prepara()
        For Each t In {"G1:1", "G2:1", "N:2", "V:3", "EG:5", "EN:6", "EV:7", "M:9"}
            ' Each entry splits on ':' into a tag id and its DEVTYPE, so "EG:5" makes tag EG with
            ' DEVTYPE 5, all on driver type 4.
            NuovoTag(t.Split(":"c)(0), "AO", t.Split(":"c)(1), 4)
        Next
        NuovoTag("R", "AI", "1")
        Dim letto As String = ""
        ' Only IG changes, from G2 to G1; the other keys keep their tags and their order.
        Dim r = PulsanteTag(2, 8, "MA:M;TR:R;IG:G2;IN:N;IT:V;EG:EG;EN:EN;ET:EV;", Function(d)
                                                                                     letto = Cmb(d, "cmbIG").Text
                                                                                     Cmb(d, "cmbIG").SelectedItem = "G1 - Tag G1"
                                                                                     Return Clic(d, "btnOK")
                                                                                 End Function)
        Assert.Equal("G2 - Tag G2", letto)
        Assert.Equal("MA:M;TR:R;IG:G1;IN:N;IT:V;EG:EG;EN:EN;ET:EV;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_RGB()
        Prepara()
        For Each t In {"A1", "A2", "A3", "A4"}
            NuovoTag(t, "AO")
        Next
        Dim letto As String = ""
        Dim r = PulsanteTag(3, 6, "I:A4;R:A3;G:A2;B:A1;", Function(d)
                                                            letto = Cmb(d, "cmbIntensita").Text & Cmb(d, "cmbR").Text & Cmb(d, "cmbG").Text & Cmb(d, "cmbB").Text
                                                            Cmb(d, "cmbIntensita").SelectedItem = "A3"
                                                            Cmb(d, "cmbR").SelectedItem = "A4"
                                                            Return Clic(d, "btnOK")
                                                        End Function)
        Assert.Equal("A4A3A2A1", letto)
        Assert.Equal("I:A3;R:A4;G:A2;B:A1;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Telecamera_DispositivoDvrRiletto()
        Prepara()
        NuovoTag("C16", "DI", , 16)
        NuovoTag("C30", "DI", , 30)
        Dim letto As String = ""
        Dim r = PulsanteTag(8, 11, "DEV16;10.0.0.16;3;DEV16_10.0.0.16_3.jpg", Function(d)
                                                                               letto = Cmb(d, "cmbTipo").Text & "|" & Cmb(d, "cmbCanale").Text
                                                                               Return Clic(d, "btnOk")
                                                                           End Function, P_TAG)
        Assert.Equal("DEV16|3", letto)
        Assert.Equal("DEV16;10.0.0.16;3;DEV16_10.0.0.16_3.jpg", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Telecamera_RegistratoreSenzaDispositivi()
        Prepara()
        Dim letto As String = Nothing
        ' With no tags at all, the type combo shows the ID_MSGMYB0005 message, and Cancel keeps
        ' the string.
        Dim r = PulsanteTag(8, 11, "IDOMDVR;DVR1", Function(d)
                                                      letto = Cmb(d, "cmbTipo").Text
                                                      Return DialogResult.Cancel
                                                  End Function, P_TAG)
        Assert.Equal(Modulo.GetMessage("ID_MSGMYB0005"), letto)
        Assert.Equal("IDOMDVR;DVR1", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Telecamera_SenzaLicenzaSolaLettura()
        Prepara()
        ' With no webcam license the dialog's OK button is disabled, and Cancel keeps the string.
        Modulo.LicUseWebcam = 0
        Dim abilitato As Boolean = True
        Dim r = PulsanteTag(8, 11, "cam.jpg", Function(d)
                                                  abilitato = Ctl(d, "btnOk").Enabled
                                                  Return DialogResult.Cancel
                                              End Function, P_TAG)
        Assert.False(abilitato)
        Assert.Equal("cam.jpg", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Trend()
        Prepara()
        NuovoTag("AI1", "AI")
        NuovoTag("AI2", "AI")
        Dim letto As String = ""
        ' The combo starts on the tag in idtag. Picking AI1 must change only idtag in the URL and
        ' keep &t=daily.
        Dim r = PulsanteTag(22, 84, "http://trend.php?idtag=AI2&t=daily", Function(d)
                                                                            letto = Cmb(d, "cmbTag").Text & "|" & d.Text
                                                                            Cmb(d, "cmbTag").SelectedItem = "AI1"
                                                                            Return Clic(d, "btnOk")
                                                                        End Function, P_TAG)
        Assert.Equal("AI2|Trend Input Box", letto)
        Assert.Equal("http://trend.php?idtag=AI1&t=daily", r)
    End Sub

    <Fact>
    Public Sub Dialogo_CollegamentoWeb()
        Prepara()
        Dim letto As String = ""
        ' The text box starts with the stored address, and the new one is saved as typed.
        Dim r = PulsanteTag(16, 25, "http://a.b/", Function(d)
                                                      letto = Ctl(d, "TextBox1").Text
                                                      Ctl(d, "TextBox1").Text = "http://casa.local/cam"
                                                      Return Clic(d, "btnOk")
                                                  End Function, P_TAG)
        Assert.Equal("http://a.b/", letto)
        Assert.Equal("http://casa.local/cam", r)
    End Sub

    <Fact>
    Public Sub Dialogo_CollegamentoWeb_IndirizzoNonValido()
        Prepara()
        ' An address without the http prefix is refused with a message. Clic then cancels, and the
        ' old address stays.
        Dim r = PulsanteTag(16, 25, "http://a.b/", Function(d)
                                                      Ctl(d, "TextBox1").Text = "casa.local"
                                                      Return Clic(d, "btnOk")
                                                  End Function, P_TAG)
        Assert.Equal("Indirizzo http non valido casa.local", Messaggi.Single())
        Assert.Equal("http://a.b/", r)
    End Sub

    <Fact>
    Public Sub Dialogo_CartellaMusica()
        Prepara()
        Dim letto As String = ""
        ' The folder path is shown as stored and replaced as typed.
        Dim r = PulsanteTag(6, 9, "/mp3", Function(d)
                                             letto = Ctl(d, "TextBox1").Text
                                             Ctl(d, "TextBox1").Text = "/musica"
                                             Return Clic(d, "btnOk")
                                         End Function, P_TAG)
        Assert.Equal("/mp3", letto)
        Assert.Equal("/musica", r)
    End Sub

    <Fact>
    Public Sub Dialogo_MultimediaMultipli()
        Prepara()
        NuovoTag("MD1", "DO", , 19)
        Dim letto As String = ""
        ' "/mp3;DRV19" holds the folder and the driver. The combo shows the device of DRV19, and
        ' only the folder part changes on save.
        Dim r = PulsanteTag(6, 33, "/mp3;DRV19", Function(d)
                                                    letto = Cmb(d, "cmbDevice").Text & "|" & Ctl(d, "txtDefAudioDir").Text
                                                    Ctl(d, "txtDefAudioDir").Text = "/audio"
                                                    Return Clic(d, "btnOk")
                                                End Function, P_TAG)
        Assert.Equal("DEV19 - Device 19|/mp3", letto)
        Assert.Equal("/audio;DRV19", r)
    End Sub

    <Fact>
    Public Sub Dialogo_BTEnergia()
        Prepara()
        NuovoTag("V1", "BTPOWER TENSIONE", , 8)
        NuovoTag("W1", "BTPOWER POTENZA", , 8)
        ' P2 is a points tag with address "2", so it is the single item offered in CmbPunto2.
        NuovoTag("P2", "BTPOWER PUNTI", , 8, "2")
        Dim letto As String = ""
        ' Choosing a power tag adds POTENZA:W1 between the voltage and point 2, and the saved
        ' string ends with ';' although the stored one did not.
        Dim r = PulsanteTag(12, 15, "TENSIONE:V1;P02:P2", Function(d)
                                                             letto = Cmb(d, "CmbTensione").Text & "|" & Cmb(d, "CmbPunto2").Text & "|" & Cmb(d, "CmbPunto2").Items.Count
                                                             Cmb(d, "CmbPotenza").SelectedItem = "W1"
                                                             Return Clic(d, "btnOK")
                                                         End Function)
        Assert.Equal("V1|P2|1", letto)
        Assert.Equal("TENSIONE:V1;POTENZA:W1;P02:P2;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_GestioneCarichi()
        Prepara()
        NuovoTag("K1", "AI")
        NuovoTag("S1", "DI")
        Dim letto As String = ""
        ' Each entry is split on ':' into grid columns: the quantity row shows K1, Potenza and kW,
        ' and the load's name Forno sits in column 3. lstTags lists the two tags K1 and S1.
        Dim r = PulsanteTag(12, 56, "KW:K1:Potenza:kW;U1:S1:S1:S1:Forno;", Function(d)
                                                                              Dim g = Foglio(d, "GrigliaGrandezze")
                                                                              Dim u = Foglio(d, "GrigliaUtenze")
                                                                              letto = g.Cells(0, 0).Text & g.Cells(0, 1).Text & g.Cells(0, 3).Text & u.Cells(0, 3).Text & CType(Ctl(d, "lstTags"), ListBox).Items.Count
                                                                              u.Cells(1, 0).Text = "S1"
                                                                              u.Cells(1, 3).Text = "Lavatrice"
                                                                              Return Clic(d, "btnOK")
                                                                          End Function)
        Assert.Equal("K1PotenzakWForno2", letto)
        ' The new load in row 1 is saved as U2 with tag S1, empty middle fields and its name
        ' Lavatrice.
        Assert.Equal("KW:K1:Potenza:kW;U1:S1:S1:S1:Forno;U2:S1:::Lavatrice;", r)
    End Sub

    ''' <summary>Adds an element of the given type through the composer's "Add" menu.</summary>
    Private Shared Sub Aggiungi(ByVal d As Form, ByVal tipo As String)
        ' mnuAmbiente is read by reflection, and the sub-item under mnuAmbAggiungi is chosen by
        ' its Tag; First throws when no item has that type.
        Dim m = CType(d.GetType().GetProperty("mnuAmbiente", NP).GetValue(d), ContextMenuStrip)
        CType(m.Items("mnuAmbAggiungi"), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem).First(Function(x) CStr(x.Tag) = tipo).PerformClick()
    End Sub

    ''' <summary>The captions of a dialog still showing a translation key instead of a text.</summary>
    Private Shared Function Chiavi(ByVal c As Control) As IEnumerable(Of String)
        ' Collects the text of the control and of all its descendants, plus the column headers of
        ' any DataGridView. Only texts that start with a known key prefix followed by capitals,
        ' digits or underscores are kept: "ID_TIPCMD1" is kept, "Soggiorno" is not.
        Dim testi = {c.Text}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) Chiavi(x)))
        If TypeOf c Is DataGridView Then testi = testi.Concat(CType(c, DataGridView).Columns.Cast(Of DataGridViewColumn).Select(Function(x) x.HeaderText))
        Return testi.Where(Function(t) Text.RegularExpressions.Regex.IsMatch(t, "^(TERMOCONF|COMUNI|GRAPHCONF|ID_)[0-9A-Z_]+")).ToList()
    End Function

    <Fact>
    Public Sub Dialogo_TermostatoGenerico_ConSogliaMinima()
        Prepara()
        NuovoTag("T1", "AI")
        Dim letto As String = ""
        Dim grezzi As New List(Of String)
        ' Called with volte:=2. The same function answers the composer on both clicks and the
        ' min/max dialog, so that dialog is recognised first by its type.
        Dim r = PulsanteTag(2, 78, "", Function(d)
                                          grezzi.AddRange(Chiavi(d))
                                          If TypeOf d Is TermoConfMinMaxValues Then
                                              ' In the min/max dialog, dynamic mode is chosen and
                                              ' the first row gets tag T1, value 20 and 5.
                                              CType(Ctl(d, "rbDynamic"), RadioButton).Checked = True
                                              Dim g = CType(Ctl(d, "Griglia"), DataGridView)
                                              g.Rows(0).Cells(0).Value = "T1"
                                              g.Rows(0).Cells(1).Value = "20"
                                              g.Rows(0).Cells(2).Value = "5"
                                              Return Clic(d, "btnOk")
                                          End If
                                          Dim tv = CType(Ctl(d, "tvControlli"), TreeView)
                                          ' On the second click the tree already holds the saved
                                          ' elements: their labels are read, the second one is
                                          ' selected, and its minimum is read before cancelling.
                                          If tv.Nodes(0).Nodes.Count > 0 Then
                                              letto = String.Join(",", tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                              tv.SelectedNode = tv.Nodes(0).Nodes(1)
                                              letto &= "|" & Ctl(d, "txtValueMin").Text
                                              Return DialogResult.Cancel
                                          End If
                                          ' On the first click the composer starts empty: an input
                                          ' "Soggiorno" and a set point "Comfort" are added, each
                                          ' with the first real item of its tag combos.
                                          Aggiungi(d, "AI")
                                          Ctl(d, "txtEtichetta").Text = "Soggiorno"
                                          Cmb(d, "cmbTagStato").SelectedIndex = 1
                                          Aggiungi(d, "SP")
                                          Ctl(d, "txtEtichetta").Text = "Comfort"
                                          Cmb(d, "cmbTagStato").SelectedIndex = 1
                                          Cmb(d, "cmbTagCommand").SelectedIndex = 1
                                          ' Posted so the min/max dialog opened by btnMinValue is
                                          ' answered above; btnSalva then saves the composer.
                                          Return Dopo(d, Sub()
                                                            CType(Ctl(d, "btnMinValue"), Button).PerformClick()
                                                            CType(Ctl(d, "btnSalva"), Button).PerformClick()
                                                        End Sub)
                                      End Function, volte:=2)
        ' The second element's minimum reads back as tag=value=value in the grid's order.
        Assert.Equal("Soggiorno,Comfort|T1=20=5", letto)
        Assert.NotEqual("", r)
        ' Saved, the composer closes without asking about unsaved changes.
        Assert.Empty(Messaggi)
        ' No caption of any dialog shown still holds a translation key.
        Assert.Empty(grezzi)
    End Sub

    <Fact>
    Public Sub Dialogo_TermostatoGenerico_LaRadiceNonAccettaIlTrascinamento()
        Prepara()
        Dim effetto As DragDropEffects
        PulsanteTag(2, 78, "", Function(d)
                                   Aggiungi(d, "AI")
                                   Aggiungi(d, "SP")
                                   Return Dopo(d, Sub()
                                                     ' An element dragged over the root, which has no place among the elements.
                                                     Dim tc = CType(Ctl(d, "tvControlli"), TreeView)
                                                     Dim radice = tc.Nodes(0).Bounds
                                                     ' The cursor is set inside the root node, 2 pixels
                                                     ' from its left edge and halfway down. The drag data
                                                     ' is the root's first child, and the DragOver
                                                     ' handler is called directly with the tree as
                                                     ' sender.
                                                     Cursor.Position = tc.PointToScreen(New Point(radice.X + 2, radice.Y + radice.Height \ 2))
                                                     Dim e As New DragEventArgs(New DataObject(tc.Nodes(0).Nodes(0)), 0, Cursor.Position.X, Cursor.Position.Y, DragDropEffects.Move, DragDropEffects.Move)
                                                     d.GetType().GetMethod("tvControlli_DragOver", NP).Invoke(d, {tc, e})
                                                     effetto = e.Effect
                                                     d.DialogResult = DialogResult.Cancel
                                                 End Sub)
                               End Function, risposta:=DialogResult.Yes)
        ' Dropping an element on the root must not be allowed.
        Assert.Equal(DragDropEffects.None, effetto)
    End Sub

    <Fact>
    Public Sub Dialogo_PaginaGenerica_ModelloSalvatoEApplicato()
        Prepara()
        NuovoTag("T1", "AI")
        Dim letto As String = ""
        PulsanteTag(17, 80, "", Function(d)
                                    ' btnTemplate opens the templates dialog, answered here: the
                                    ' name "Base" is typed, then Add, the first list item is
                                    ' selected and Set is clicked.
                                    If TypeOf d Is TermoTemplates Then
                                        letto = d.Text & "|"
                                        Ctl(d, "txtTemplateName").Text = "Base"
                                        Return Dopo(d, Sub()
                                                          CType(Ctl(d, "btnAdd"), Button).PerformClick()
                                                          CType(Ctl(d, "ListBox1"), ListBox).SelectedIndex = 0
                                                          CType(Ctl(d, "btnSet"), Button).PerformClick()
                                                      End Sub)
                                    End If
                                    Aggiungi(d, "AI")
                                    Ctl(d, "txtEtichetta").Text = "Luce"
                                    Cmb(d, "cmbTagStato").SelectedIndex = 1
                                    ' After the element is added, the templates dialog is opened;
                                    ' the tree labels are read once it returns, then the composer
                                    ' is cancelled.
                                    Return Dopo(d, Sub()
                                                      CType(Ctl(d, "btnTemplate"), Button).PerformClick()
                                                      letto &= String.Join(",", CType(Ctl(d, "tvControlli"), TreeView).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                                                      d.DialogResult = DialogResult.Cancel
                                                  End Sub)
                                End Function, risposta:=DialogResult.Yes)
        Assert.Equal("Gestione modelli per pagina generica|Luce", letto)
        Dim v = Leggi("SELECT VAL FROM TBL_XPARAMETERS WHERE PAR = 'TEMPLATEPAGINAGENERICA' AND IX1 = 'Base'").Rows
        ' The template is stored under TEMPLATEPAGINAGENERICA with IX1 'Base'. It begins with the
        ' element's type, id and label, and its TS field is empty although a state tag was chosen.
        Assert.StartsWith("AI:ID=1;LBL=Luce;", CStr(v(0)(0)))
        Assert.Contains(";TS=;", CStr(v(0)(0)))
    End Sub

    ' ---- 4. the dialogs written for Ambienti ----

    <Fact>
    Public Sub Dialogo_OnOffBiTag()
        Prepara()
        NuovoTag("O1", "DO")
        NuovoTag("I1", "DI")
        Dim letto As String = ""
        ' COM is the command tag and STS the status tag; the dialog lists STS in cmbSale and COM
        ' in cmbScende and hides groupTipo. OK without changes keeps the string.
        Dim r = PulsanteTag(1, 58, "COM:O1;STS:I1;", Function(d)
                                                        letto = d.Text & "|" & Cmb(d, "cmbSale").Text & "|" & Cmb(d, "cmbScende").Text & "|" & Ctl(d, "groupTipo").Visible
                                                        Return Clic(d, "btnOK")
                                                    End Function)
        Assert.Equal("Comando bi-tag|I1 - Tag I1|O1 - Tag O1|False", letto)
        Assert.Equal("COM:O1;STS:I1;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_Irrigazione()
        Prepara()
        NuovoTag("A1", "AO")
        NuovoTag("A2", "AO")
        Dim letto As String = ""
        ' SOR is read into cmbSale and COM into cmbScende, so swapping the two combos must save
        ' "SOR:A1;COM:A2;".
        Dim r = PulsanteTag(17, 59, "SOR:A2;COM:A1;", Function(d)
                                                         letto = d.Text & "|" & Cmb(d, "cmbSale").Text
                                                         Cmb(d, "cmbScende").SelectedItem = "A2 - Tag A2"
                                                         Cmb(d, "cmbSale").SelectedItem = "A1 - Tag A1"
                                                         Return Clic(d, "btnOK")
                                                     End Function)
        Assert.Equal("Irrigazione|A2 - Tag A2", letto)
        Assert.Equal("SOR:A1;COM:A2;", r)
    End Sub

    <Fact>
    Public Sub Dialogo_VivaldiGiove()
        Prepara()
        NuovoTag("G1", "AO", , 50)
        NuovoTag("G2", "AO", , 50)
        Dim letto As String = ""
        ' The dialog's single CheckedListBox starts with G2 checked. Checking item 0 as well must
        ' save the checked tags in list order, each followed by ';'.
        Dim r = PulsanteTag(6, 30, "G2;", Function(d)
                                             Dim l = d.Controls.OfType(Of CheckedListBox)().Single()
                                             letto = String.Join(",", l.CheckedItems.Cast(Of String)) & "|" & d.Text
                                             l.SetItemChecked(0, True)
                                             ' This dialog's button is found by its caption "OK".
                                             Return Clic(d, "OK")
                                         End Function)
        Assert.Equal("G2 - Tag G2|Vivaldi/GIOVE", letto)
        Assert.Equal("G1;G2;", r)
    End Sub
End Class
