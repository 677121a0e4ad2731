Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' Configure > Tags import (SimpleHome, Telldus, IPerBus, Inim, THE Bus) and the Z-Wave buttons of
''' the Tags form, on the stand-ins of stubs/: regedit and the Galtero runtime server.
''' </summary>
<Collection("db")>
Public Class ImportsTests
    Implements IDisposable

    ''' <summary>
    ''' Paths written by Scrivi, which Dispose deletes in list order. Files are inserted at the
    ''' front and new folders are appended at the back, so each file is deleted before the folder
    ''' that holds it.
    ''' </summary>
    Private ReadOnly temporanei As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. The rows that
    ''' refer to devices and drivers are cleared before the device and driver tables themselves. The
    ''' licence limits go back to 10 drivers and 50 tags because some tests lower them.
    ''' </summary>
    Public Sub New()
        Svuota("TBL_LISTACONTROLLI", "TBL_SCENARI", "TBL_TAGS", "TBL_DEVBLOCKS", "TBL_DEVICES", "TBL_DRIVERDESC")
        Modulo.MaxDrivers = 10
        Modulo.MaxTagSupportati = 50
    End Sub

    ''' <summary>
    ''' Runs after each test. The False argument stops a missing Telldus key from throwing, since
    ''' only the Telldus tests write that key.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.LocalMachine.DeleteSubKeyTree("Software\Telldus", False)
        For Each f In temporanei
            If File.Exists(f) Then File.Delete(f)
            ' Directory.Delete without the recursive flag needs an empty folder. The file-first
            ' order of temporanei gives that for folders holding only files that Scrivi wrote.
            If Directory.Exists(f) Then Directory.Delete(f)
        Next
    End Sub

    ''' <summary>
    ''' Adds a driver description of the given type (port 9001) and one device on it. The driver row
    ''' goes first because the device names it. The type decides which importer takes the device:
    ''' the tests below use 42 for Telldus, 33 for IPerBus, 36 for Inim, 43 for THE Bus and 44 for
    ''' Z-Wave.
    ''' </summary>
    Private Shared Sub Dispositivo(id As String, driver As String, tipo As Integer)
        Esegui("INSERT INTO TBL_DRIVERDESC (ID, PROCESSNAME, DRIVERTYPE, PORT) VALUES ('" & driver & "', 'Proc', " & tipo & ", 9001)")
        Esegui("INSERT INTO TBL_DEVICES (ID, DESCRIPTION, DRIVERID) VALUES ('" & id & "', 'Dev', '" & driver & "')")
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row passed through NullToString, or Nothing when the
    ''' query returns no rows. With LIST aggregates, one call compares a whole table, e.g. two tag
    ''' rows come back as "TD1|...,TD3|...".
    ''' </summary>
    Private Shared Function Valore(sql As String) As String
        Dim t = Leggi(sql)
        Return If(t.Rows.Count = 0, Nothing, NullToString(t.Rows(0)(0)))
    End Function

    ''' <summary>Writes a file (and its folder) the test removes at the end; "" means the temp folder.</summary>
    Private Function Scrivi(cartella As String, nome As String, testo As String) As String
        If cartella = "" Then cartella = Path.GetTempPath()
        ' A folder is recorded only when this call creates it. Existing folders such as the temp
        ' folder or Application.StartupPath are therefore never removed, while a new "schemi"
        ' subfolder is.
        If Not Directory.Exists(cartella) Then
            Directory.CreateDirectory(cartella)
            temporanei.Add(cartella)
        End If
        Dim p = Path.Combine(cartella, nome)
        File.WriteAllText(p, testo)
        ' Writing the same path twice (the IPerBus test rewrites impianto.vlp) records it twice.
        ' The File.Exists check in Dispose turns the second delete into a no-op.
        temporanei.Insert(0, p)
        Return p
    End Function

    ' ---- SimpleHome ----

    <Fact>
    Public Sub SimpleHomeCreaDriverEDispositivoPoiLeggeIlProgetto()
        ' The path names a file in the temp folder that no test writes. The importer must still
        ' create its driver and device before reading the project, which the next two asserts
        ' check.
        SuFinestra(Sub()
                       Dim f As New ImportComelit
                       f.Show()
                       f.lblPath.Text = Path.Combine(Path.GetTempPath(), "progetto.mdb")
                       f.btnImporta.PerformClick()
                   End Sub, DialogResult.Yes)
        ' Valore returns text, so the driver type is compared as the string "12".
        Assert.Equal("12", Valore("SELECT DRIVERTYPE FROM TBL_DRIVERDESC WHERE ID = 'SimpleHome_DRV'"))
        Assert.Equal("SimpleHome_DRV", Valore("SELECT DRIVERID FROM TBL_DEVICES WHERE ID = 'SimpleHome_DSP01'"))
        ' Reading the Access file needs the Jet OLE DB provider, which only Windows has.
        Assert.StartsWith(Traduci("ID_MSGIMPE015"), Messaggi.Last())
    End Sub

    <Fact>
    Public Sub SimpleHomeSenzaLicenzaPerUnAltroDriverNonCreaNulla()
        ' One driver already exists and the licence is lowered to one, so adding the SimpleHome
        ' driver is refused with message ID_MSGIMPE009. The LIST asserts prove that neither table
        ' gained a row.
        Dispositivo("D1", "DRV1", 1)
        Modulo.MaxDrivers = 1
        SuFinestra(Sub()
                       Dim f As New ImportComelit
                       f.Show()
                       f.lblPath.Text = "progetto.mdb"
                       f.btnImporta.PerformClick()
                   End Sub, DialogResult.Yes)
        Assert.Equal(Traduci("ID_MSGIMPE009"), Messaggi.Last())
        Assert.Equal("DRV1", Valore("SELECT LIST(ID) FROM TBL_DRIVERDESC"))
        Assert.Equal("D1", Valore("SELECT LIST(ID) FROM TBL_DEVICES"))
    End Sub

    ' ---- Telldus ----

    ''' <summary>The Telldus devices in the registry; the regedit stand-in is on PATH (stubs/).</summary>
    Private Shared Sub RegistroTelldus(ParamArray dispositivi() As String)
        ' Each argument has the form "id;name=value;...". The id becomes a subkey of
        ' Software\Telldus\devices under HKLM, and each pair becomes a string value. For example,
        ' "3;name=Presa;protocol=arctech;unit=3" gives key 3 with name, protocol and unit. Every
        ' pair needs an "=", and any text after a second "=" is dropped.
        For Each d In dispositivi
            Dim p = d.Split(";"c)
            Dim k = Registry.LocalMachine.CreateSubKey("Software\Telldus\devices\" & p(0))
            For i = 1 To p.Length - 1
                k.SetValue(p(i).Split("="c)(0), p(i).Split("="c)(1))
            Next
            ' Mono writes a key to disk some seconds after a change unless flushed: regedit reads the disk.
            k.Flush()
            ' Closed after Flush; Dispose later removes the whole Telldus tree.
            k.Close()
        Next
    End Sub

    <Fact>
    Public Sub TelldusSostituisceIDatiDiUnImportPrecedente()
        ' An earlier import is set up: driver drvtelldus of type 42 and tag TD9 on its device.
        ' After the import, TD9 is gone and the driver is reused, not duplicated. Tags TD1 and TD3
        ' come from registry keys 1 and 3, while key 2 (protocol=group) yields no tag.
        Dispositivo("devtelldus", "drvtelldus", 42)
        Esegui("INSERT INTO TBL_TAGS (ID, ID_DEVICE) VALUES ('TD9', 'devtelldus')")
        RegistroTelldus("1;name=Lampada;protocol=arctech;house=A", "2;name=Tutte;protocol=group", "3;name=Presa;protocol=arctech;unit=3")
        SuFinestra(Sub()
                       Dim f As New FrmTellDusWizard
                       f.Show()
                       f.btFinish.PerformClick()
                   End Sub, DialogResult.Yes)
        Assert.Equal(Traduci("ID_MSGIMPE028"), Messaggi.Last())
        Assert.Equal("drvtelldus", Valore("SELECT LIST(ID) FROM TBL_DRIVERDESC WHERE DRIVERTYPE = 42"))
        ' Each row is ID|DESCRIPTION|PARAM03|PARAM07|ID_DEVICE. house=A lands in PARAM03 of TD1
        ' and unit=3 in PARAM07 of TD3, with the other field left empty.
        Assert.Equal("TD1|Lampada|A||devtelldus,TD3|Presa||3|devtelldus",
                     Valore("SELECT LIST(R) FROM (SELECT ID || '|' || DESCRIPTION || '|' || PARAM03 || '|' || PARAM07 || '|' || ID_DEVICE R FROM TBL_TAGS ORDER BY ID)"))
    End Sub

    <Fact>
    Public Sub TelldusDaAlDispositivoUnIdLibero()
        ' The id devtelldus is already taken by a device on driver DRV1 (type 1). The import
        ' therefore makes its own driver drvtelldus with device devtelldus1 and points TD1 at it,
        ' leaving the existing device on DRV1.
        Dispositivo("devtelldus", "DRV1", 1)
        RegistroTelldus("1;name=Lampada;protocol=arctech")
        SuFinestra(Sub()
                       Dim f As New FrmTellDusWizard
                       f.Show()
                       f.btFinish.PerformClick()
                   End Sub, DialogResult.Yes)
        Assert.Equal("drvtelldus", Valore("SELECT DRIVERID FROM TBL_DEVICES WHERE ID = 'devtelldus1'"))
        Assert.Equal("devtelldus1", Valore("SELECT ID_DEVICE FROM TBL_TAGS WHERE ID = 'TD1'"))
        Assert.Equal("DRV1", Valore("SELECT DRIVERID FROM TBL_DEVICES WHERE ID = 'devtelldus'"))
    End Sub

    ' ---- IPerBus ----

    Private Const SchemaVlp As String = "<schema><modules><module name=""VMB4RY"" enabled=""1"" build=""0000"">" &
        "<item type=""channel"" bit_num=""1"" memory_name=""00-4"" tagtype=""DO""><pushbutton memory_address=""04-1"" memory_bitnum=""05-1""/></item>" &
        "</module></modules></schema>"
    ''' <summary>
    ''' The project's module has type VMB4RY, matching the only module in SchemaVlp, and address 1A.
    ''' Read as hexadecimal, 1A is 26, the slave id inside the expected tag DOA26BN1.
    ''' </summary>
    Private Const ProgettoVlp As String = "<project><modules><module build=""0000"" address=""1A"" type=""VMB4RY"" serial=""1"">" &
        "<caption>Quadro</caption><memory>4C7563651B01</memory></module></modules></project>"

    ''' <summary>In a file dialog, types the path as file name and presses Open.</summary>
    Private Shared Function ScegliFile(d As Form, percorso As String) As DialogResult
        ' Picks the dialog's file-name box: a control of exactly type ComboBox (subclasses
        ' excluded) with DropDown style. It then presses the button labelled "Open", and the OK
        ' returned is the answer given for that dialog.
        Dim nome = d.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        nome.Text = percorso
        d.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
        Return DialogResult.OK
    End Function

    ''' <summary>Walks the wizard to its preview; the file dialogs get the project file.</summary>
    Private Sub WizardIPerBus(fine As Action(Of FrmVlpWizard))
        ' The project goes into the temp folder, and Scrivi's bookkeeping removes it after the
        ' test.
        Dim progetto = Scrivi("", "impianto.vlp", ProgettoVlp)
        Dim f As FrmVlpWizard = Nothing
        SuFinestra(Sub()
                       f = New FrmVlpWizard
                       f.Show()
                       ' Mono shows one window per file dialog, answered once: step 2 gets a new dialog.
                       f.OpenFileDialog1 = New OpenFileDialog
                       ' Three Next presses reach the preview. Each file dialog opened on the way
                       ' is answered by ScegliFile with the project path, and fine runs while the
                       ' wizard is still open.
                       f.btNext.PerformClick()
                       f.btNext.PerformClick()
                       f.btNext.PerformClick()
                       fine(f)
                   End Sub, DialogResult.Yes, 60,
                   Function(d) ScegliFile(d, progetto))
    End Sub

    <Fact>
    Public Sub IPerBusCreaITagDelProgetto()
        ' The wizard binds the tags to this device of driver type 33.
        Dispositivo("DEVIPB", "DRV1", 33)
        ' In a subfolder, where only the wizard's own search finds it.
        Scrivi(Path.Combine(Application.StartupPath, "schemi"), "IPerSetDBSchema.xml", SchemaVlp)
        ' The preview's first cell is the tag id built from the project. Finish writes that tag
        ' with description Luce, address 1, slave 26, type DO and device DEVIPB.
        WizardIPerBus(Sub(f)
                          Assert.Equal("DOA26BN1", f.grigliaDatiPreview.Rows(0).Cells(0).Value)
                          f.btFinish.PerformClick()
                      End Sub)
        Assert.Equal("Luce|1|26|DO|DEVIPB", Valore("SELECT DESCRIPTION || '|' || ADDRESS || '|' || SLAVEID || '|' || TYPE || '|' || ID_DEVICE FROM TBL_TAGS WHERE ID = 'DOA26BN1'"))
    End Sub

    <Fact>
    Public Sub IPerBusSenzaDispositivoSiFermaAlMessaggio()
        ' No device of type 33 exists, and the schema lies directly in the startup folder rather
        ' than in a subfolder.
        Scrivi(Application.StartupPath, "IPerSetDBSchema.xml", SchemaVlp)
        ' Closed at the message, with no preview of statements for a missing device.
        WizardIPerBus(Sub(f) Assert.True(f.IsDisposed AndAlso f.grigliaDatiPreview.DataSource Is Nothing))
        Assert.StartsWith("Attenzione: dispositivo non trovato", Messaggi.Last())
        ' Nothing is written when the device is missing.
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_TAGS"))
    End Sub

    <Fact>
    Public Sub IPerBusProgettoIlleggibileAlRitornoNonEsegueIlVecchioElenco()
        Dispositivo("DEVIPB", "DRV1", 33)
        Scrivi(Path.Combine(Application.StartupPath, "schemi"), "IPerSetDBSchema.xml", SchemaVlp)
        WizardIPerBus(Sub(f)
                          ' The test goes back, rewrites the project with an unclosed root
                          ' element, and presses Next again. The finish must not run the
                          ' statements of the first preview, so no tag is written.
                          f.btPrev.PerformClick()
                          Scrivi("", "impianto.vlp", "<project>")
                          f.btNext.PerformClick()
                          f.btFinish.PerformClick()
                      End Sub)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_TAGS"))
    End Sub

    ' ---- Inim ----

    <Fact>
    Public Sub InimCreaITagDiAreeESensori()
        ' The form comes from My.Forms, which hands out one shared instance. Areas take (number,
        ' name) and sensors take four columns. In the expected rows, tag ids are the device id
        ' plus _A or _S and the number, and areas get slave 1 and DEVTYPE 1. The sensor columns go
        ' to ADDRESS 3, SLAVEID 2 and PARAM01 4, with DEVTYPE 33.
        Dispositivo("INIM1", "DRV1", 36)
        SuFinestra(Sub()
                       Dim f = ZenleLin.My.MyProject.Forms.wiInim
                       f.Show()
                       f.dgAree.Rows.Add("1", "Casa")
                       f.dgSensori.Rows.Add("3", "Porta", "2", "4")
                       f.btFinish.PerformClick()
                   End Sub, DialogResult.Yes)
        ' COALESCE turns a missing PARAM01 into an empty field, as for the area row.
        Assert.Equal("INIM1_A1|Casa|1|AREA|1|1|,INIM1_S3|Porta|3|SENSOR|33|2|4",
                     Valore("SELECT LIST(R) FROM (SELECT ID || '|' || DESCRIPTION || '|' || ADDRESS || '|' || TYPE || '|' || DEVTYPE || '|' || SLAVEID || '|' || COALESCE(PARAM01, '') R FROM TBL_TAGS WHERE ID_DEVICE = 'INIM1' ORDER BY ID)"))
    End Sub

    <Fact>
    Public Sub InimTieneLIdDeiTagGiaImportatiECancellaIlResto()
        ' PORTA matches the grid's sensor on type, address 3 and slave 2, so the first run keeps
        ' its id and only changes its description. VECCHIO is absent from the grid and stays,
        ' still with no description.
        Dispositivo("INIM1", "DRV1", 36)
        Esegui("INSERT INTO TBL_TAGS (ID, TYPE, ADDRESS, SLAVEID, ID_DEVICE) VALUES ('PORTA', 'SENSOR', '3', '2', 'INIM1')")
        Esegui("INSERT INTO TBL_TAGS (ID, TYPE, ADDRESS, SLAVEID, ID_DEVICE) VALUES ('VECCHIO', 'SENSOR', '9', '0', 'INIM1')")
        SuFinestra(Sub()
                       Dim f As New FrmInimWizard
                       f.Show()
                       f.dgSensori.Rows.Add("3", "Porta nuova", "2", "4")
                       f.btFinish.PerformClick()
                   End Sub, DialogResult.Yes)
        Assert.Equal("PORTA|Porta nuova,VECCHIO|", Valore("SELECT LIST(R) FROM (SELECT ID || '|' || COALESCE(DESCRIPTION, '') R FROM TBL_TAGS ORDER BY ID)"))
        SuFinestra(Sub()
                       Dim f As New FrmInimWizard
                       f.Show()
                       f.dgSensori.Rows.Add("3", "Porta", "2", "4")
                       ' With chkCancella checked, the device's existing tags are deleted. The
                       ' same sensor then comes back under the generated id INIM1_S3, and VECCHIO
                       ' is gone.
                       f.chkCancella.Checked = True
                       f.btFinish.PerformClick()
                   End Sub, DialogResult.Yes)
        Assert.Equal("INIM1_S3", Valore("SELECT LIST(ID) FROM TBL_TAGS"))
    End Sub

    ' ---- THE Bus ----

    Private Const ProgettoWdb As String = "<progetto><modulo modello=""IO"" indirizzo=""12"">" &
        "<ingresso numeroIngresso=""1"" nome=""Pulsante"" gruppi=""3""/><uscita numeroUscita=""2"" nome=""Luce"" tipouscita=""0"" gruppi=""1,3""/>" &
        "<uscita numeroUscita=""3"" nome=""Faretti"" tipouscita=""1""/><scenario numeroScenario=""1"" nome=""Notte"" gruppi=""5""/></modulo>" &
        "<modulo modello=""XX99"" indirizzo=""13""/></progetto>"

    ''' <summary>
    ''' Copies WDBSchema.xml from the test output folder to Application.StartupPath, writes the
    ''' project and finishes the form. tuttiGruppi sets rbTuttiGruppi.
    ''' </summary>
    Private Sub ImportaTheBus(Optional tuttiGruppi As Boolean = False)
        ' The schema shipped beside the program, where the form looks for it (the test host's folder).
        Scrivi(Application.StartupPath, "WDBSchema.xml", File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WDBSchema.xml")))
        Dim progetto = Scrivi("", "thebus.xml", ProgettoWdb)
        SuFinestra(Sub()
                       Dim f As New WDBImport
                       f.Show()
                       f.txtFile.Text = progetto
                       f.rbTuttiGruppi.Checked = tuttiGruppi
                       f.btFinish.PerformClick()
                   End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub TheBusCreaITagDeiModuliNelloSchema()
        ' From ProgettoWdb, input 1 becomes DI with TAGAMBIENTE 3, and output 2 (tipouscita 0)
        ' becomes DO with 1,3. Output 3 (tipouscita 1) becomes WDB DIMMER with DEVTYPE 1, and
        ' scenario 1 becomes WDB SCENARIO. Groups 1 and 3, named by the input and outputs, become
        ' GR1 and GR3 on slave 0. Group 5, named only by the scenario, gives no tag.
        Dispositivo("BUS1", "DRV1", 43)
        ImportaTheBus()
        Assert.Equal("DIA12N1|Pulsante|1|DI|0|12|3,DOA12N2|Luce|2|DO|0|12|1,3,DOA12N3|Faretti|3|WDB DIMMER|1|12|,GR1|Gruppo 1|1|WDB GRUPPO|0|0|,GR3|Gruppo 3|3|WDB GRUPPO|0|0|,SCA12N1|Notte|1|WDB SCENARIO|0|12|",
                     Valore("SELECT LIST(R, ',') FROM (SELECT ID || '|' || DESCRIPTION || '|' || ADDRESS || '|' || TYPE || '|' || DEVTYPE || '|' || SLAVEID || '|' || COALESCE(TAGAMBIENTE, '') R FROM TBL_TAGS WHERE ID_DEVICE = 'BUS1' ORDER BY ID)"))
        ' Module XX99 is not in the schema, so it makes no tag and is reported by model and
        ' address.
        Assert.Contains("XX99 (13)", Messaggi.Last())
    End Sub

    <Fact>
    Public Sub TheBusOltreLaLicenzaNonScriveNulla()
        Dispositivo("BUS1", "DRV1", 43)
        ' With all groups chosen, the import needs 35 tags against a licence of 30. The message
        ' carries both counts, and no tag is written at all.
        Modulo.MaxTagSupportati = 30
        ImportaTheBus(True)
        Assert.Equal(Traduci("ID_MSGIMPE036", "35", "30"), Messaggi.Last())
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_TAGS"))
    End Sub

    ' ---- Z-Wave (Tags form, driver 44) ----

    ''' <summary>The Tags form on a Z-Wave device with its service tag, and the runtime server.</summary>
    Private Shared Sub ZWave(server As Galtero.RuntimeServer, azione As Action(Of Punti), Optional dialoghi As Func(Of Form, DialogResult) = Nothing)
        ' Sets up a Z-Wave device (driver type 44) with its service tag ZWSRV at address 1.
        ' ConnHost sends the form's runtime requests to the server given. DoEvents lets the
        ' selection of the first tree node be handled before azione runs.
        Dispositivo("ZW1", "DRV1", 44)
        Esegui("INSERT INTO TBL_TAGS (ID, TYPE, ADDRESS, ID_DEVICE) VALUES ('ZWSRV', 'TAG SERVIZIO', '1', 'ZW1')")
        Modulo.ImpostazioniCorrenti = New Impostazioni With {.ConnHost = server.Host}
        SuFinestra(Sub()
                       Dim f As New Punti
                       f.Show()
                       f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
                       Application.DoEvents()
                       azione(f)
                   End Sub, DialogResult.OK, 60, dialoghi)
    End Sub

    ''' <summary>The runtime server on a nodes file as a user writes it.</summary>
    Private Function Runtime() As Galtero.RuntimeServer
        ' Each line holds a node id and type. The line "5.3 7" gives node 5 parameter 3 the value
        ' 7, as the configuration test reads back. Lines end with LF only.
        Return New Galtero.RuntimeServer(Scrivi("", "nodi.txt", "1 Controller" & vbLf & "5 Switch" & vbLf & "5.3 7" & vbLf))
    End Function

    <Fact>
    Public Sub ZWaveLeggeLaRete()
        Dim nodi As New List(Of String)
        ' Using stops the server once the form is done.
        Using server = Runtime()
            ZWave(server, Sub(f)
                              Assert.True(f.btnReadCfg.Visible)
                              f.btnReadCfg.PerformClick()
                          End Sub,
                  Function(d)
                      ' The devices dialog lists nodes 1 and 5 from the nodes file; the "5.3 7"
                      ' line adds no node.
                      For Each i As ListViewItem In CType(d, ZWaveDevices).lvDevices.Items
                          nodi.Add(i.Text & ":" & i.SubItems(1).Text)
                      Next
                      Return DialogResult.OK
                  End Function)
        End Using
        Assert.Equal({"1:Controller", "5:Switch"}, nodi.ToArray())
    End Sub

    <Fact>
    Public Sub ZWaveConfiguraIParametriDiUnNodo()
        Dim parametri As New List(Of String)
        Using server = Runtime()
            ZWave(server, Sub(f) f.btnZWaveConfig.PerformClick(),
                  Function(d)
                      Dim c = CType(d, ZWaveConfigDevices)
                      ' The controller (node 1) is not listed; a timer tick reads the parameters of node 5.
                      c.lvDevices.Items(0).Selected = True
                      ' Two timer ticks: the first one's PGET makes the service tag known to the runtime.
                      For i = 1 To 2
                          ' ReadRT is private, so reflection calls it in place of the timer.
                          c.GetType().GetMethod("ReadRT", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, Nothing)
                      Next
                      ' Records the item count and the first parameter row. The expected value
                      ' "1:3=7" means one node listed and parameter 3 holding 7.
                      parametri.Add(c.lvDevices.Items.Count & ":" & c.dgParameters.Rows(0).Cells(0).Value & "=" & c.dgParameters.Rows(0).Cells(1).Value)
                      c.dgParameters.Rows(0).Cells(3).Value = "10"
                      c.dgParameters.Rows(0).Cells(4).Value = "1"
                      ' Clicks column 5 of row 0 through the grid's handler. The expected commands
                      ' show cells 3 and 4 becoming the last two fields of PSET 5|3|10|1, with
                      ' every command prefixed by the service tag id.
                      c.GetType().GetMethod("dgParameters_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {c.dgParameters, New DataGridViewCellEventArgs(5, 0)})
                      Return DialogResult.OK
                  End Function)
            Assert.Equal({"1:3=7"}, parametri.ToArray())
            ' The order matters: the two reads of node 5 come before the write.
            Assert.Equal({"ZWSRV:PGET 5|27", "ZWSRV:PGET 5|3", "ZWSRV:PSET 5|3|10|1"}, server.Comandi.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ZWaveIncludeEdEscludeDispositivi()
        Using server = Runtime()
            ZWave(server, Sub(f)
                              ' Add and Delete each send one command to the runtime through the
                              ' service tag.
                              f.btnAddDevice.PerformClick()
                              f.btnDelDevice.PerformClick()
                          End Sub)
            Assert.Equal({"ZWSRV:INCLUDE", "ZWSRV:EXCLUDE"}, server.Comandi.ToArray())
        End Using
    End Sub
End Class
