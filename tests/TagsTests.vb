Imports System.Reflection
Imports FarPoint.Win.Spread

''' <summary>
''' Configure > Drivers, Devices and Tags (Punti) with the dialogs reached from Punti.
''' </summary>
<Collection("db")>
Public Class TagsTests

    ''' <summary>
    ''' Runs before every test because xUnit builds a new instance each time. Empties the listed
    ''' tables, then raises the driver and tag limits so tests not about the licence are never
    ''' blocked. Single tests lower them again.
    ''' </summary>
    Public Sub New()
        Svuota("TBL_LISTACONTROLLI", "TBL_SCENARI", "TBL_TAGS", "TBL_DEVBLOCKS", "TBL_DEVICES", "TBL_DRIVERDESC", "TBL_SCRIPTS")
        Modulo.MaxDrivers = 10
        Modulo.MaxTagSupportati = 50
        Modulo.TagHasExtraParams = True
    End Sub

    ''' <summary>
    ''' risposta defaults to OK; tests pass Yes or No when a save or delete asks for confirmation.
    ''' </summary>
    Private Shared Sub Su(job As Action, Optional risposta As DialogResult = DialogResult.OK, Optional dialoghi As Func(Of Form, DialogResult) = Nothing)
        SuFinestra(job, risposta, 30, dialoghi)
    End Sub

    Private Shared Sub Driver(id As String, tipo As Integer, Optional porta As Integer = 9001)
        Esegui("INSERT INTO TBL_DRIVERDESC (ID, PROCESSNAME, DRIVERTYPE, IPADDRESS, PORT) VALUES ('" & id & "', 'Proc " & id & "', " & tipo & ", '127.0.0.1', " & porta & ")")
    End Sub

    ''' <summary>A driver of the type with one device DEV1 and the given tags "id:type:address:slave".</summary>
    Private Shared Sub Impianto(tipo As Integer, ParamArray tags() As String)
        Driver("DRV1", tipo)
        Esegui("INSERT INTO TBL_DEVICES (ID, DESCRIPTION, DRIVERID) VALUES ('DEV1', 'Quadro', 'DRV1')")
        For Each t In tags
            Dim p = t.Split(":"c)
            ' Each tag string needs at least four ':'-separated parts. "T1:DI:10:1" gives ID T1,
            ' TYPE DI, ADDRESS 10 and SLAVEID 1. "1/1/1-1/1/2" has no colon, so it fits in one
            ' part.
            Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, ADDRESS, SLAVEID, ID_DEVICE) VALUES ('" & p(0) & "', 'Tag " & p(0) & "', '" & p(1) & "', '" & p(2) & "', '" & p(3) & "', 'DEV1')")
        Next
    End Sub

    Private Shared Function Valore(sql As String) As String
        Dim t = Leggi(sql)
        ' Returns the first column of the first row as text, or Nothing when there are no rows. A
        ' COUNT therefore comes back as a string such as "0".
        Return If(t.Rows.Count = 0, Nothing, NullToString(t.Rows(0)(0)))
    End Function

    ''' <summary>Clicks a button of an old-style toolbar.</summary>
    Private Shared Sub Premi(tb As ToolBar, indice As Integer)
        ' OnButtonClick is protected, so reflection calls it with the button at the index, raising
        ' ButtonClick as a click would. DoEvents then lets any work it queued run before the test
        ' continues.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(indice))})
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a grid event as the stand-in does on a real edit, through the form's handler.</summary>
    Private Shared Sub Evento(f As Form, gestore As String, riga As Integer, colonna As Integer)
        ' Looks the handler up by name among non-public instance methods and passes Nothing as
        ' sender. A misspelt name gives Nothing from GetMethod and fails on Invoke.
        f.GetType().GetMethod(gestore, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, New EditorNotifyEventArgs(riga, colonna)})
    End Sub

    Private Shared Function ApriPunti() As Punti
        Dim f As New Punti
        f.Show()
        Application.DoEvents()
        ' Selecting the first node loads that device's tags into the grid; tests depend on it
        ' being DEV1.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Cella(f As Punti, r As Integer, c As Integer) As Cell
        ' Rows and columns are zero-based on the active sheet.
        Return f.Griglia.ActiveSheet.Cells(r, c)
    End Function

    ' ---- Configure > Drivers ----

    <Fact>
    Public Sub DriverNuovoProponePortaESalva()
        ' The only existing port is 9005, and the New button (index 0) proposes 9006 for the next
        ' driver. Save is index 1, and Yes answers its confirmation. The log level "Debug" is
        ' stored as 6.
        Driver("D1", 1, 9005)
        Su(Sub()
                       Dim f As New Drivers
                       f.Show()
                       Assert.Equal("D1 - Proc D1", f.TreeView.Nodes(0).Text)
                       Premi(f.ToolBar, 0)
                       Assert.Equal("9006", f.txtIPPort.Text)
                       f.txtid.Text = "D2"
                       f.txtProcessName.Text = "Pompe"
                       f.cmbDriverType.SelectedValue = 2
                       f.cmbLogLevel.SelectedItem = "Debug"
                       Premi(f.ToolBar, 1)
                   End Sub, DialogResult.Yes)
        Dim r = Leggi("SELECT PROCESSNAME, DRIVERTYPE, PORT, IPADDRESS, LOGLEVEL FROM TBL_DRIVERDESC WHERE ID = 'D2'").Rows(0)
        Assert.Equal({"Pompe", "2", "9006", "127.0.0.1", "6"}, r.ItemArray.Select(Function(v) CStr(v)).ToArray())
    End Sub

    <Fact>
    Public Sub DriverEliminatoConDeviceTagEBlocchi()
        Impianto(1, "T1:DI:1:1")
        Esegui("INSERT INTO TBL_DEVBLOCKS (IDDEVICE, SLAVEID, TAGTYPE, ADDRESS, BLOCKSIZE) VALUES ('DEV1', '1', 'DI', 1, 10)")
        Su(Sub()
                       Dim f As New Drivers
                       f.Show()
                       Assert.Equal("DRV1", f.txtid.Text)
                       ' Delete (index 3) must remove the driver together with its device, tag and
                       ' block. Prefixing the table name to each count makes a failure show which
                       ' table kept rows.
                       Premi(f.ToolBar, 3)
                       Assert.Equal(0, f.TreeView.Nodes.Count)
                   End Sub, DialogResult.Yes)
        For Each t In {"TBL_DRIVERDESC", "TBL_DEVICES", "TBL_TAGS", "TBL_DEVBLOCKS"}
            Assert.Equal(t & "0", t & Valore("SELECT COUNT(*) FROM " & t))
        Next
    End Sub

    <Fact>
    Public Sub DriverOltreLicenzaRifiutato()
        ' With a limit of 1 and one driver already present, adding a second must show exactly
        ' these two messages in order, each formatted with a line break, and store nothing.
        Modulo.MaxDrivers = 1
        Driver("D1", 1)
        Su(Sub()
                       Dim f As New Drivers
                       f.Show()
                       Premi(f.ToolBar, 0)
                       f.txtid.Text = "D2"
                       f.txtProcessName.Text = "Pompe"
                       f.cmbDriverType.SelectedValue = 2
                       Premi(f.ToolBar, 1)
                   End Sub, DialogResult.Yes)
        Assert.Equal(New String() {String.Format(Traduci("ID_MSGDRV0002"), Environment.NewLine), String.Format(Traduci("ID_MSGDRV0005"), Environment.NewLine)}, Messaggi)
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM TBL_DRIVERDESC"))
    End Sub

    <Fact>
    Public Sub DriverConTrattinoModificatoRestaScelto()
        ' The id contains a hyphen while the node text also uses " - " between id and name. After
        ' saving the first driver, the form and the tree must stay on A-1 with its new name.
        Driver("A-1", 1)
        Driver("B1", 1, 9002)
        Dim mostrati As String = Nothing
        Su(Sub()
                       Dim f As New Drivers
                       f.Show()
                       mostrati = f.txtid.Text
                       f.txtProcessName.Text = "Zona"
                       Premi(f.ToolBar, 1)
                       mostrati &= "|" & f.txtid.Text & "|" & f.TreeView.SelectedNode.Text
                   End Sub, DialogResult.Yes)
        Assert.Equal("A-1|A-1|A-1 - Zona", mostrati)
        Assert.Equal("Zona", Valore("SELECT PROCESSNAME FROM TBL_DRIVERDESC WHERE ID = 'A-1'"))
    End Sub

    ' ---- Configure > Devices ----

    <Fact>
    Public Sub DeviceNuovoModificaElimina()
        ' New, save, edit and delete on one device. PLCPROTOCOLTYPE comes back as 2, the type
        ' given to D1. The second save updates the same row, and the final delete, answered Yes,
        ' leaves the table empty.
        Driver("D1", 2)
        Su(Sub()
                       Dim f As New Devices
                       f.Show()
                       Premi(f.ToolBar, 0)
                       f.txtid.Text = "DEV9"
                       f.txtDescrizione.Text = "Caldaia"
                       f.cmbDriver.SelectedValue = "D1"
                       f.txtComPort.Text = "3"
                       Premi(f.ToolBar, 1)
                       Assert.Equal("DEV9 - Caldaia", f.TreeView.SelectedNode.Text)
                       Assert.Equal("D1|2|3", Valore("SELECT DRIVERID || '|' || PLCPROTOCOLTYPE || '|' || COMPORT FROM TBL_DEVICES"))
                       f.txtComBaudRate.Text = "9600"
                       Premi(f.ToolBar, 1)
                       Assert.Equal("9600", Valore("SELECT COMBAUDRATE FROM TBL_DEVICES WHERE ID = 'DEV9'"))
                       Premi(f.ToolBar, 3)
                   End Sub, DialogResult.Yes)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_DEVICES"))
    End Sub

    <Fact>
    Public Sub DeviceConIdEsistenteRifiutato()
        ' Impianto(1) with no tags creates only DRV1 and DEV1. Reusing the id DEV1 must be refused
        ' with ID_MSGDEV0023, keeping the old description.
        Impianto(1)
        Su(Sub()
                       Dim f As New Devices
                       f.Show()
                       Premi(f.ToolBar, 0)
                       f.txtid.Text = "DEV1"
                       f.txtDescrizione.Text = "Altro"
                       f.cmbDriver.SelectedValue = "DRV1"
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal(New String() {Traduci("ID_MSGDEV0023")}, Messaggi)
        Assert.Equal("Quadro", Valore("SELECT DESCRIPTION FROM TBL_DEVICES"))
    End Sub

    <Fact>
    Public Sub DeviceNuovoSenzaDriverRifiutato()
        ' Two drivers exist and none is chosen in the form, so the save must be refused with
        ' ID_MSGDEV0015.
        Driver("DRV0", 2, 9002)
        Impianto(1)
        Su(Sub()
                       Dim f As New Devices
                       f.Show()
                       Premi(f.ToolBar, 0)
                       f.txtid.Text = "DEV9"
                       f.txtDescrizione.Text = "Caldaia"
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal(New String() {Traduci("ID_MSGDEV0015")}, Messaggi)
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM TBL_DEVICES"))
    End Sub

    ' ---- Configure > Tags ----

    <Fact>
    Public Sub PuntiCaricaAggiungeESalva()
        ' Fills row 1 under the loaded T1. The ordered subquery makes LIST return "T1,T2" whatever
        ' order the rows are stored in. The value "12,5" typed in column 38 comes back from MAX_EU
        ' as 12.5, and "100" in column 36 from MAX_RAW.
        Impianto(1, "T1:DI:10:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       Assert.Equal("T1", Cella(f, 0, 0).Text)
                       Assert.Equal("DI", Cella(f, 0, 3).Text)
                       Cella(f, 1, 0).Text = "T2"
                       Cella(f, 1, 1).Text = "Temperatura"
                       Cella(f, 1, 2).Text = "20"
                       Cella(f, 1, 3).Text = "AI"
                       Cella(f, 1, 21).Text = "2"
                       Cella(f, 1, 36).Text = "100"
                       Cella(f, 1, 38).Text = "12,5"
                       Premi(f.ToolBar, 1)
                       Assert.Equal("T2", Cella(f, 1, 0).Text)
                   End Sub)
        Assert.Equal("T1,T2", Valore("SELECT LIST(ID) FROM (SELECT ID FROM TBL_TAGS ORDER BY ID)"))
        Assert.Equal("20|AI|2|100|12.5", Valore("SELECT ADDRESS || '|' || TYPE || '|' || SLAVEID || '|' || MAX_RAW || '|' || MAX_EU FROM TBL_TAGS WHERE ID = 'T2'"))
    End Sub

    <Fact>
    Public Sub PuntiRimuoveUnTagConLeSueDipendenze()
        ' T2 is referenced by a scenario. Removing row 1 with ToolBar2's first button must show
        ' ID_MSGPTI0046 for T2. The save must then drop both the tag and that scenario row.
        Impianto(1, "T1:DI:10:1", "T2:DO:11:1")
        Esegui("INSERT INTO TBL_SCENARI (ID, IDTAG, VAL) VALUES (1, 'T2', '1')")
        Su(Sub()
                       Dim f = ApriPunti()
                       f.Griglia.ActiveSheet.ActiveRowIndex = 1
                       Premi(f.ToolBar2, 0)
                       Assert.Equal(New String() {Traduci("ID_MSGPTI0046", "T2", vbCrLf)}, Messaggi)
                       Premi(f.ToolBar, 1)
                   End Sub, DialogResult.Yes)
        Assert.Equal("T1", Valore("SELECT LIST(ID) FROM TBL_TAGS"))
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_SCENARI"))
    End Sub

    <Fact>
    Public Sub PuntiRimuoveTuttiESalva()
        Impianto(1, "T1:DI:10:1", "T2:DO:11:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       ' Index 3 clears the grid; GetLastNonEmptyRow returns -1 when no row holds
                       ' data, and saving then deletes every tag.
                       Premi(f.ToolBar, 3)
                       Assert.Equal(-1, f.Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
                       Premi(f.ToolBar, 1)
                   End Sub, DialogResult.Yes)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiAnnullaRicarica()
        Impianto(1, "T1:DI:10:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       Premi(f.ToolBar, 3)
                       ' Index 2 reloads from the database, bringing T1 back after the clear, so
                       ' the later save changes nothing.
                       Premi(f.ToolBar, 2)
                       Assert.Equal("T1", Cella(f, 0, 0).Text)
                       Premi(f.ToolBar, 1)
                   End Sub, DialogResult.Yes)
        Assert.Equal("T1", Valore("SELECT LIST(ID) FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiCambioDispositivoRifiutatoTieneLeModifiche()
        Impianto(1, "T1:DI:10:1")
        Esegui("INSERT INTO TBL_DEVICES (ID, DESCRIPTION, DRIVERID) VALUES ('DEV2', 'Altro', 'DRV1')")
        Su(Sub()
                       Dim f = ApriPunti()
                       Cella(f, 0, 1).Text = "Nuovo nome"
                       ' Setting Text from code is followed by calling the change handler by hand,
                       ' so the form treats the cell as edited. Moving to DEV2 then asks
                       ' ID_MSGPTI0040, and No must keep DEV1 selected with the edit still in the
                       ' grid.
                       Evento(f, "Griglia_Modificata", 0, 1)
                       f.TreeView1.SelectedNode = f.TreeView1.Nodes(1)
                       Assert.Same(f.TreeView1.Nodes(0), f.TreeView1.SelectedNode)
                       Assert.Equal("Nuovo nome", Cella(f, 0, 1).Text)
                   End Sub, DialogResult.No)
        Assert.Equal(New String() {Traduci("ID_MSGPTI0040")}, Messaggi)
    End Sub

    <Fact>
    Public Sub PuntiTheBusDimmerTieneIGruppi()
        ' The grid shows the stored type "WDB DIMMER" as "DIMMER". Saving without edits must write
        ' the full type back and keep TAGAMBIENTE "1,2", while column 22 stays editable.
        Impianto(43, "D1:WDB DIMMER:3:12")
        Esegui("UPDATE TBL_TAGS SET TAGAMBIENTE = '1,2'")
        Su(Sub()
                       Dim f = ApriPunti()
                       Assert.Equal("DIMMER", Cella(f, 0, 3).Text)
                       Assert.False(Cella(f, 0, 22).Locked)
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("WDB DIMMER|1,2", Valore("SELECT TYPE || '|' || TAGAMBIENTE FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiSenzaNomeNonSalva()
        Impianto(1, "T1:DI:10:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       Cella(f, 0, 1).Text = ""
                       Cella(f, 0, 2).Text = "99"
                       Premi(f.ToolBar, 1)
                       ' The check that the wait label never showed ID_MSGPTI0002 for DEV1 proves
                       ' the save stopped before that step.
                       Assert.NotEqual(Traduci("ID_MSGPTI0002", "DEV1"), Modulo.WaitForm.labMessage.Text)
                   End Sub)
        ' The blank name sits in grid row 0, reported as "1". The address stays 10, so the edited
        ' 99 was not written.
        Assert.Equal(New String() {Traduci("ID_MSGPTI0008", "1")}, Messaggi)
        Assert.Equal("10", Valore("SELECT ADDRESS FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiOltreLicenzaNonSalva()
        ' A limit of 1 with T1 already present makes adding T2 show ID_MSGPTI0001 in the wait
        ' label and store nothing.
        Modulo.MaxTagSupportati = 1
        Impianto(1, "T1:DI:10:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       Cella(f, 1, 0).Text = "T2"
                       Cella(f, 1, 1).Text = "Secondo"
                       Cella(f, 1, 2).Text = "11"
                       Cella(f, 1, 3).Text = "DI"
                       Cella(f, 1, 21).Text = "1"
                       Premi(f.ToolBar, 1)
                       Assert.Equal(Traduci("ID_MSGPTI0001", "1"), Modulo.WaitForm.labMessage.Text)
                   End Sub)
        Assert.Equal("T1", Valore("SELECT LIST(ID) FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiTipoDigitaleBloccaLeScale()
        Impianto(1)
        Su(Sub()
                       Dim f = ApriPunti()
                       ' A digital type written to the combo cell needs the close-up handler to
                       ' apply its rules: column 36 becomes "0" and locked, and choosing AO
                       ' unlocks it again.
                       Cella(f, 0, 3).Text = "DO"
                       Evento(f, "Griglia_ComboCloseUp", 0, 3)
                       Assert.Equal("0", Cella(f, 0, 36).Text)
                       Assert.True(Cella(f, 0, 36).Locked)
                       Cella(f, 0, 3).Text = "AO"
                       Evento(f, "Griglia_ComboCloseUp", 0, 3)
                       Assert.False(Cella(f, 0, 36).Locked)
                   End Sub)
    End Sub

    <Fact>
    Public Sub PuntiScriptDelTagRestaAlSalvataggio()
        ' Script 7 is neither the first inserted nor the lowest id, so seeing "Accendi" in column
        ' 52 shows the name is looked up by id. Saving must keep 7 with no messages.
        Esegui("INSERT INTO TBL_SCRIPTS (IDSCRIPT, SCRIPTDESCRIPTION) VALUES (7, 'Accendi')")
        Esegui("INSERT INTO TBL_SCRIPTS (IDSCRIPT, SCRIPTDESCRIPTION) VALUES (3, 'Spegni')")
        Impianto(1, "T1:DI:10:1")
        Esegui("UPDATE TBL_TAGS SET SCRIPTTOEXECUTE = 7")
        Su(Sub()
                       Dim f = ApriPunti()
                       Assert.Equal("Accendi", Cella(f, 0, 52).Text)
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Empty(Messaggi)
        Assert.Equal("7", Valore("SELECT SCRIPTTOEXECUTE FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiHakkoSalvaLoSlaveIdComeScritto()
        ' Saving unchanged rows must keep SLAVEID 5 and AREATYPE "$u" as stored.
        Impianto(3, "T1:AI:10:5")
        Esegui("UPDATE TBL_TAGS SET READSOURCE = '0', AREATYPE = '$u'")
        Su(Sub()
                       Dim f = ApriPunti()
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("5|$u", Valore("SELECT SLAVEID || '|' || AREATYPE FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiTelldusSenzaParametriExtraSalva()
        ' With TagHasExtraParams off, saving under driver type 42 must still write the tag with
        ' its slave id.
        Modulo.TagHasExtraParams = False
        Impianto(42, "T1:DO:1:3")
        Su(Sub()
                       Dim f = ApriPunti()
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("T1|3", Valore("SELECT ID || '|' || SLAVEID FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiTermoConTipoFuoriElencoSalva()
        ' The stored type KNX is kept under driver type 37; a description edit must save and keep
        ' slave id 4.
        Impianto(37, "T1:KNX:1:4")
        Su(Sub()
                       Dim f = ApriPunti()
                       Cella(f, 0, 1).Text = "Tag nuovo"
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("Tag nuovo|4", Valore("SELECT DESCRIPTION || '|' || SLAVEID FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiBTicinoCambioTipoTieneLIndirizzoDiQuattroCifre()
        ' Changing BTLUCI to BTLUCID through the close-up handler must keep the four-digit address
        ' 1203 when saved.
        Impianto(8, "L1:BTLUCI:1203:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       Cella(f, 0, 3).Text = "BTLUCID"
                       Evento(f, "Griglia_ComboCloseUp", 0, 3)
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("BTLUCID|1203", Valore("SELECT TYPE || '|' || ADDRESS FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub PuntiLoRaSalvaIlNodoSorgente()
        Impianto(47, "T1:DI:1:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       ' Column 30 is saved into TERMNUMBER.
                       Cella(f, 0, 30).Text = "12"
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("12", Valore("SELECT TERMNUMBER FROM TBL_TAGS"))
    End Sub

    ' ---- dialogs reached from Punti ----

    <Fact>
    Public Sub KnxIndirizziDalPulsanteDellaRiga()
        ' The stored address holds two parts joined by "-"; column 8 shows the second. The button
        ' in column 9 opens KnxIndirizzi, whose new first part fills column 7. The saved address
        ' is then "2/2/2-1/1/2".
        Impianto(22, "K1:KNXLUCE:1/1/1-1/1/2:0")
        Su(Sub()
                       Dim f = ApriPunti()
                       Assert.Equal("1/1/2", Cella(f, 0, 8).Text)
                       Evento(f, "Griglia_ButtonClicked", 0, 9)
                       Assert.Equal("2/2/2", Cella(f, 0, 7).Text)
                       Premi(f.ToolBar, 1)
                   End Sub, dialoghi:=Function(d)
                                          Dim k = CType(d, KnxIndirizzi)
                                          k.txtLuceONOFFComando.Text = "2/2/2"
                                          k.btnOk.PerformClick()
                                          Return DialogResult.OK
                                      End Function)
        Assert.Equal("2/2/2-1/1/2", Valore("SELECT ADDRESS FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub GruppiDalPulsanteDellaRiga()
        Impianto(25, "W1:DO:1:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       ' The button in column 23 opens WDBGruppi. Filling groups 1 and 3 gives
                       ' "3,,5,,,,," in column 22: eight comma-separated slots, with unfilled ones
                       ' left empty.
                       Evento(f, "Griglia_ButtonClicked", 0, 23)
                       Assert.Equal("3,,5,,,,,", Cella(f, 0, 22).Text)
                   End Sub, dialoghi:=Function(d)
                                          Dim g = CType(d, WDBGruppi)
                                          g.txtGruppo1.Text = "3"
                                          g.txtGruppo3.Text = "5"
                                          g.btnOk.PerformClick()
                                          Return DialogResult.OK
                                      End Function)
    End Sub

    <Fact>
    Public Sub BlocchiDalPulsanteDelDispositivo()
        Impianto(1)
        Dim aperto As String = Nothing
        Su(Sub()
                       Dim f = ApriPunti()
                       ' With DEV1 selected, the blocks button opens BlocchiDispositivo labelled
                       ' with the device description; the handler only records it and cancels.
                       Assert.True(f.btnBlocchi.Enabled)
                       f.btnBlocchi.PerformClick()
                   End Sub, dialoghi:=Function(d)
                                          aperto = d.GetType().Name & ":" & CType(d, BlocchiDispositivo).lblDevice.Text
                                          Return DialogResult.Cancel
                                      End Function)
        Assert.Equal("BlocchiDispositivo:Quadro", aperto)
    End Sub

    Private Shared Sub Blocchi(f As BlocchiDispositivo, ParamArray righe()() As String)
        ' Writes the first four columns of each row from zero; every array needs at least four
        ' items.
        For r = 0 To righe.Length - 1
            For c = 0 To 3
                f.griglia.ActiveSheet.Cells(r, c).Text = righe(r)(c)
            Next
        Next
    End Sub

    <Fact>
    Public Sub BlocchiSalvaIBlocchi()
        Impianto(1)
        Su(Sub()
                       ' DI and AI blocks may share address 100, and both are saved. Ordering by
                       ' TAGTYPE DESC makes LIST return "DI100,AI100".
                       Dim f As New BlocchiDispositivo("DEV1", "Quadro")
                       f.Show()
                       Blocchi(f, {"1", "DI", "100", "10"}, {"1", "AI", "100", "5"})
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal("DI100,AI100", Valore("SELECT LIST(TAGTYPE || ADDRESS) FROM (SELECT * FROM TBL_DEVBLOCKS ORDER BY TAGTYPE DESC)"))
    End Sub

    <Fact>
    Public Sub BlocchiAnnullaToglieLeRigheNonSalvate()
        Impianto(1)
        Esegui("INSERT INTO TBL_DEVBLOCKS (IDDEVICE, SLAVEID, TAGTYPE, ADDRESS, BLOCKSIZE) VALUES ('DEV1', '1', 'DI', 100, 10)")
        Su(Sub()
                       Dim f As New BlocchiDispositivo("DEV1", "Quadro")
                       f.Show()
                       Blocchi(f, {"1", "DI", "100", "10"}, {"1", "AI", "200", "5"})
                       ' Cancel (index 2) drops the unsaved AI row, so the later save, answered
                       ' Yes, keeps only DI100.
                       Premi(f.ToolBar, 2)
                       Premi(f.ToolBar, 1)
                   End Sub, DialogResult.Yes)
        Assert.Equal("DI100", Valore("SELECT LIST(TAGTYPE || ADDRESS) FROM TBL_DEVBLOCKS"))
    End Sub

    <Fact>
    Public Sub BlocchiRigaRifiutataNonPerdeIBlocchiSalvati()
        Impianto(1)
        Esegui("INSERT INTO TBL_DEVBLOCKS (IDDEVICE, SLAVEID, TAGTYPE, ADDRESS, BLOCKSIZE) VALUES ('DEV1', '1', 'DI', 100, 10)")
        Su(Sub()
                       Dim f As New BlocchiDispositivo("DEV1", "Quadro")
                       f.Show()
                       ' An address past the column's range: the row's insert fails.
                       Blocchi(f, {"1", "DI", "3000000000", "10"})
                       Premi(f.ToolBar, 1)
                   End Sub)
        ' When the rejected row's insert fails, the block already stored must remain and
        ' ID_MSGBLD0004 must not appear.
        Assert.DoesNotContain(Traduci("ID_MSGBLD0004"), Messaggi)
        Assert.Equal("DI100", Valore("SELECT LIST(TAGTYPE || ADDRESS) FROM TBL_DEVBLOCKS"))
    End Sub

    <Fact>
    Public Sub BlocchiSovrappostiNonSalvati()
        Impianto(1)
        Su(Sub()
                       Dim f As New BlocchiDispositivo("DEV1", "Quadro")
                       f.Show()
                       ' The first DI block covers 100 to 109 and the second starts at 109, so
                       ' they overlap. ID_MSGBLD0007 names grid rows 1 and 2, counted from one,
                       ' and nothing is stored.
                       Blocchi(f, {"1", "DI", "100", "10"}, {"1", "DI", "109", "5"})
                       Premi(f.ToolBar, 1)
                   End Sub)
        Assert.Equal(New String() {Traduci("ID_MSGBLD0007", "1", "2")}, Messaggi)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_DEVBLOCKS"))
    End Sub

    <Fact>
    Public Sub InserimentoRapidoAggiungeLaSerie()
        Impianto(1, "T1:DI:10:1")
        Su(Sub()
                       Dim f = ApriPunti()
                       Premi(f.ToolBar2, 1)
                       ' Prefix L from 1 to 3, starting at 40 in steps of 2, appends L1, L2 and L3
                       ' at addresses 40, 42 and 44 below T1, all typed DO.
                       Assert.Equal({"T1", "L1", "L2", "L3"}, Enumerable.Range(0, 4).Select(Function(r) Cella(f, r, 0).Text).ToArray())
                       Assert.Equal({"40", "42", "44"}, Enumerable.Range(1, 3).Select(Function(r) Cella(f, r, 2).Text).ToArray())
                       Assert.Equal("DO", Cella(f, 3, 3).Text)
                   End Sub, dialoghi:=Function(d)
                                          Dim w = CType(d, InserimentoRapidoTags)
                                          w.txtprefisso.Text = "L"
                                          w.txtdanumero.Text = "1"
                                          w.txtAnumero.Text = "3"
                                          w.ComboBox1.Text = "DO"
                                          w.txtIndirizzoPartenza.Text = "40"
                                          w.txtIncremento.Text = "2"
                                          w.Button1.PerformClick()
                                          Return DialogResult.OK
                                      End Function)
    End Sub
End Class
