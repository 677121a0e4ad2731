' Imports tag definitions from a chosen .mdb database into the application's tables and attaches
' them to a device whose driver has drivertype 12, creating that driver and device first when the
' device list is empty. The form fills a device combo on load, the browse button puts the source
' path in lblPath, and the import button validates, asks for confirmation and settles the target
' device. It then removes that device's DO, AO, AI and TZONA tags and reads digital outputs,
' thermostats, dimmers, load modules, analog inputs and output zones in turn, inserting Tbl_Tags
' rows for each. Tag IDs come from a DBETagID instance that also records them; QueryTermostato
' shares that instance and the GalteroTagID field with the import loop.
Imports System.Data.OleDb

Public Class ImportComelit

    ''' <summary>
    ''' Builds tag IDs by prepending a settable prefix, and keeps a list of the IDs handed out so
    ''' callers can ask whether an ID was already produced during the current import.
    ''' </summary>
    Public Class DBETagID
        ''' <summary>
        ''' Prepended to every ID by GetTagID; SetPrefix replaces it, and IDs made before the change
        ''' keep the old prefix.
        ''' </summary>
        Private Prefix As String = ""
        ''' <summary>
        ''' Holds only IDs passed to AddTagID; GetTagID records nothing itself, so each caller must
        ''' add the ID it intends to use.
        ''' </summary>
        Private IDList As ArrayList = New ArrayList

        Sub SetPrefix(ByVal ID As String)
            Prefix = ID
        End Sub
        ''' <summary>
        ''' Returns the prefix joined to ID, e.g. prefix P and DO002015 give PDO002015; the recorded
        ''' list is neither checked nor changed here.
        ''' </summary>
        Function GetTagID(ByVal ID As String)
            Return Prefix + ID
        End Function
        Sub AddTagID(ByVal ID As String)
            IDList.Add(ID)
        End Sub
        ''' <summary>
        ''' ArrayList.Contains makes this an exact, case-sensitive string match found by a linear
        ''' scan of every ID recorded so far.
        ''' </summary>
        Function IDExists(ByVal ID As String)
            Return IDList.Contains(ID)
        End Function
    End Class

    ''' <summary>
    ''' The list is renewed at each import, so IDs recorded by an earlier import in the same window
    ''' don't count as existing.
    ''' </summary>
    Private IDProv As New DBETagID
    ''' <summary>
    ''' Last tag ID generated; written by the import loops and by QueryTermostato right before it
    ''' goes into their INSERT statements.
    ''' </summary>
    Dim GalteroTagID As String = ""

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. it's
    ''' becomes it''s; Convert.ToString lets numeric column values through without a cast.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Only a non-empty chosen path replaces lblPath.Text, so cancelling keeps the earlier path;
    ''' btnImporta_Click refuses to run while the label is empty.
    ''' </summary>
    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        Dim ofdMDBPath As New OpenFileDialog
        ofdMDBPath.Filter = "File di access (*.mdb)|*.mdb"
        If ofdMDBPath.ShowDialog = DialogResult.OK Then
            If ofdMDBPath.FileName <> "" Then
                lblPath.Text = ofdMDBPath.FileName
                ofdMDBPath = Nothing
            End If
        End If
    End Sub

    Private Sub TraduciForm()
        'traduzione campi
        Label2.Text = _d("ID_MSGIMPE001")
        Label1.Text = _d("ID_MSGIMPE002")
        Label3.Text = _d("ID_MSGIMPE003")
        btnImporta.Text = _d("ID_MSGIMPE004")
    End Sub

    ''' <summary>
    ''' The version entry is added before caricadevices runs because caricadevices selects index 0
    ''' of cmbVersione only when the list has items, and the import rejects an empty version.
    ''' </summary>
    Private Sub ImportComelit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
        cmbVersione.Items.Add(My.Settings.SimpleProgVersion)
        TraduciForm()
        caricadevices()

    End Sub

    ''' <summary>
    ''' Binds cmbDevice to the devices whose driver has drivertype 12, showing Description and
    ''' keeping ID as the value; it is rerun after a device is inserted so the combo lists it.
    ''' </summary>
    Private Sub caricadevices()
        '' carica i devices su combo in base al device selezionato
        Dim ds = New DataSet
        db.readQuery("select * from tbl_devices where driverid in (select id from tbl_driverdesc where drivertype='12')", ds)

        ' An empty result gives an empty combo, which btnImporta_Click reads as the signal to
        ' create a driver and a device.
        cmbDevice.DataSource = ds.Tables(0)
        cmbDevice.DisplayMember = "Description"
        cmbDevice.ValueMember = "ID"
        If cmbVersione.Items.Count > 0 Then
            cmbVersione.SelectedIndex = 0
        End If

    End Sub


    ''' <summary>
    ''' Validates the form, resolves the target device ID into DrvID (creating a driver and a device
    ''' when the combo is empty), then replaces that device's tags with ones read from the .mdb
    ''' file. DevID ends up holding the driver's id and DrvID the device's id.
    ''' </summary>
    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        Dim addDev, addDrv, andare As Boolean
        Dim DevID, DrvID, LogDir As String
        Dim galtero_query As String

        ''controllo parametri interfaccia
        If cmbVersione.Text = "" Then
            MsgBox(_d("ID_MSGIMPE005"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Exit Sub
        End If

        If lblPath.Text = "" Then
            MsgBox(_d("ID_MSGIMPE006"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Nothing is written to either database unless the user answers Yes here.
        If MsgBox(_d("ID_MSGIMPE017"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
            Exit Sub
        End If

        DevID = ""
        DrvID = ""
        addDrv = False
        addDev = False
        LogDir = ""
        ' A translated label followed by the current time; it goes into the notes of the driver,
        ' the device and every tag, so all rows from one import carry the same stamp.
        LogDir = Trim(_d("ID_MSGIMPE016")) + " " + Now.ToString

        andare = True

        ''è necessario creare il device???
        If cmbDevice.Items.Count > 0 Then
            ' With devices listed, No skips the whole import; Yes goes on to use the selected
            ' device instead of creating one.
            If MsgBox(_d("ID_MSGIMPE007"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then
                andare = False
            End If
        End If


        ''creaiamo il driver e il device
        If andare Then

            ' Creation happens only when the combo holds no devices; the base IDs below are
            ' starting points, and the device ID may still change in the duplicate check.
            If cmbDevice.Items.Count <= 0 Then

                DevID = "SimpleHome_DRV"
                DrvID = "SimpleHome_DSP01"

                ''controllo esistenza driver
                Dim ds = New DataSet
                ' A result of zero or less is taken as no type-12 driver; otherwise the first
                ' returned row's id is reused as DevID further down.
                If db.readQuery("select * from tbl_driverdesc where drivertype='12'", ds) <= 0 Then
                    ''driver NON esistente
                    Dim counterdrv As Integer
                    counterdrv = 0

                    Dim ds1 = New DataSet
                    ' counterdrv counts drivers of every type, not only type 12, and stays 0 when
                    ' the count is null or nothing comes back.
                    If db.readQuery("select count(*) from tbl_driverdesc", ds1) > 0 Then
                        If Not IsDBNull(ds1.Tables(0).Rows(0).Item(0)) Then
                            counterdrv = CInt(ds1.Tables(0).Rows(0).Item(0))
                        End If
                    End If
                    ' A new driver is allowed only while drivers stay within the licence, e.g. 3
                    ' existing drivers need MaxDrivers of at least 4.
                    If MaxDrivers >= counterdrv + 1 Then

                        ''inseriamo il driver (porta dinamica)
                        Dim queryins As String
                        Try
                            ' The SELECT FIRST 1 ... FROM TBL_PARAMETERS form lets the port come
                            ' from a subquery: the highest existing port plus one, or 9001 when no
                            ' driver has a port, e.g. a maximum of 9005 gives 9006.
                            queryins = "insert into tbl_driverdesc (id, processname, drivertype, ipaddress, port, notactive, manuallystarted, note, loglevel, logdir) select FIRST 1 '" & DevID & "','Driver Comelit SimpleHome', 12, '127.0.0.1', (select COALESCE(max(port), 9000)+1 from tbl_driverdesc), '0', '0','" & LogDir & "','1','Log'" & "from TBL_PARAMETERS"
                            db.execQuery(queryins)
                            ' Set only after the insert succeeds; it decides whether the closing
                            ' message reports a new driver.
                            addDrv = True
                        Catch ex As Exception
                            MsgBox(_d("ID_MSGIMPE008") & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                            ' On failure no device or tags are written.
                            Exit Sub
                        End Try

                    Else
                        ''creazione errore licenza
                        MsgBox(_d("ID_MSGIMPE009"), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                        ' Exiting here means no driver, device or tags are written when MaxDrivers
                        ' is below the count plus one.
                        Exit Sub
                    End If
                Else
                    ''driver esistente
                    DevID = ds.Tables(0).Rows(0).Item("id")
                End If

                ''creaiamo il devices
                Dim queryins_dev As String
                queryins_dev = ""

                Try
                    ''controllo duplicati
                    Dim ds4 As DataSet
                    ' Probes Tbl_Devices until the candidate ID is free, appending a 1 each time
                    ' it is taken, e.g. X, then X1, then X11.
                    Do
                        ds4 = New DataSet
                        If db.readQuery("select id from Tbl_Devices where id='" & DrvID & "'", ds4) <= 0 Then
                            Exit Do
                        End If
                        DrvID = DrvID & "1"
                        System.Threading.Thread.Sleep(100)
                    Loop

                    ' The device row links to the driver through DriverID = DevID and carries
                    ' fixed serial and polling settings; its ID is the free DrvID found above.
                    queryins_dev = "INSERT INTO Tbl_Devices (ID,Description,plcProtocolType,DriverID,notes,IPaddress,IPPort,ComPort,ComBaudRate,ComParity,ComDataBits,ComStopBits,NotActive,PollingInterval,Timeout,Retry,Delay)"
                    queryins_dev = queryins_dev + " VALUES("
                    queryins_dev = queryins_dev + "'" & DrvID & "'"
                    queryins_dev = queryins_dev + ",'SimpleHomeDevice01'"
                    queryins_dev = queryins_dev + ",''"
                    queryins_dev = queryins_dev + ",'" & DevID & "'"
                    queryins_dev = queryins_dev + ",'" & LogDir & "'"
                    queryins_dev = queryins_dev + ",''"
                    queryins_dev = queryins_dev + ",0"
                    queryins_dev = queryins_dev + ",'1'"
                    queryins_dev = queryins_dev + ",'19200'"
                    queryins_dev = queryins_dev + ",'None'"
                    queryins_dev = queryins_dev + ",'8'"
                    queryins_dev = queryins_dev + ",'1'"
                    queryins_dev = queryins_dev + ",'0'"
                    queryins_dev = queryins_dev + ",'100'"
                    queryins_dev = queryins_dev + ",'1000'"
                    queryins_dev = queryins_dev + ",'5'"
                    queryins_dev = queryins_dev + ",'100'"
                    queryins_dev = queryins_dev + ")"
                    db.execQuery(queryins_dev)
                    addDev = True
                    ' Reloads the combo so the new device is listed; if this or the insert throws,
                    ' the message is shown and the import stops, leaving a driver inserted just
                    ' before in place.
                    caricadevices()
                Catch ex As Exception
                    MsgBox(_d("ID_MSGIMPE010") & ex.Message, MsgBoxStyle.Critical) : Exit Sub
                End Try
            Else

                ''preleviamo il device selezionato
                DrvID = cmbDevice.SelectedValue
            End If

            Try
                Dim CNString As String
                ' Opens the chosen file through the Jet OLE DB provider; the one connection serves
                ' every source query below.
                CNString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & lblPath.Text

                Dim conn As New OleDbConnection

                conn.ConnectionString = CNString
                conn.Open()
                ' Recreated before any tag ID is generated, so a prefix set on an earlier instance
                ' is dropped as well.
                IDProv = New DBETagID

                Dim ds As DataSet
                Dim da As OleDbDataAdapter
                Dim strQuery As String

                ' Old tags are removed only when the combo shows a device; they are matched by
                ' cmbDevice.SelectedValue while the inserts below use DrvID, and the two are the
                ' same value when an existing device was picked.
                If cmbDevice.Text <> "" Then
                    Dim ds2 = New DataSet

                    ''cancelliamo prima tutti i tag ad esso collegati
                    db.readQuery("select ID from tbl_tags where id_device='" & cmbDevice.SelectedValue & "' and (type='DO' or type='AO' or type='AI' or type='TZONA')", ds2)
                    ' Each matched tag goes through DeleteTagRecursive before the bulk delete
                    ' below removes any rows still matching the same device and types.
                    For Each row As DataRow In ds2.Tables(0).Rows
                        DeleteTagRecursive(row("ID").ToString)
                    Next

                    db.execQuery("delete from tbl_tags where id_device='" & cmbDevice.SelectedValue & "' and (type='DO' or type='AO' or type='AI' or type='TZONA')")
                End If

                ' Grouping on all four selected columns collapses identical rows, so a repeated
                ' module, output, description and type yields one tag.
                strQuery = "select numeromodulo,numerouscita,descrizioneuscita,tipouscita from uscitedigitali WHERE tipouscita in ('1', '2', '3', '4', '5', '6', '7') group by numeromodulo,numerouscita,descrizioneuscita,tipouscita"
                da = New OleDbDataAdapter(strQuery, conn)
                ds = New DataSet
                da.Fill(ds, "UsciteDigitali")

                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim valore_tipo As String
                    valore_tipo = "0"
                    ' Types 1 and 3 give DevType 0, types 2 and 4 to 7 give 1; the Else branch
                    ' only warns, and the row is then inserted with the default 0.
                    Select Case dr("tipouscita")
                        Case "1", "3"
                            valore_tipo = "0"
                        Case "2", "4", "5", "6", "7"
                            valore_tipo = "1"
                        Case Else
                            MsgBox(_d("ID_MSGIMPE011") & dr("tipouscita"))
                    End Select

                    ' Values are appended in exactly this order of 23 columns, so adding or
                    ' dropping one value shifts every later column; the same layout repeats in
                    ' each loop below and in QueryTermostato.
                    galtero_query = "INSERT INTO Tbl_Tags ("
                    galtero_query = galtero_query + "ID,Description,address,BitPosition"
                    galtero_query = galtero_query + ",type,min_raw,max_raw,min_eu,max_eu"
                    galtero_query = galtero_query + ",val,ID_Device,notes,swapBytes,swapBits"
                    galtero_query = galtero_query + ",SlaveID,ReadSource,AreaType,MemoryType"
                    galtero_query = galtero_query + ",DevType,TermNumber,ExNo,TagAmbiente"
                    galtero_query = galtero_query + ",ScriptToExecute)"
                    galtero_query = galtero_query + " VALUES("
                    ' Module and output are zero-padded to three digits, e.g. module 2 and output
                    ' 15 give DO002015 before the prefix is added.
                    GalteroTagID = IDProv.GetTagID("DO" & dr("numeromodulo").ToString.PadLeft(3, "0") & dr("numerouscita").ToString.PadLeft(3, "0"))
                    IDProv.AddTagID(GalteroTagID)
                    galtero_query = galtero_query + "'" & SqlText(GalteroTagID) & "'"
                    galtero_query = galtero_query + ",'" & dr("descrizioneuscita").ToString.Replace("'", "''") & "'"
                    ' The output number becomes the address, and the module number further down
                    ' becomes the SlaveID.
                    galtero_query = galtero_query & ",'" & SqlText(dr("numerouscita")) & "'"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ",'DO'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'" & DrvID & "'"
                    galtero_query = galtero_query + ",'" & LogDir & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query & ",'" & SqlText(dr("numeromodulo")) & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    ' This position is the DevType column.
                    galtero_query = galtero_query + ",'" + valore_tipo + "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",''"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ")"
                    db.execQuery(galtero_query)
                Next dr

                'termostati
                strQuery = "select numeromodulo from Term1"
                da = New OleDbDataAdapter(strQuery, conn)
                ds = New DataSet
                da.Fill(ds, "Term1")

                ' Each Term1 module yields eight tags; the third argument names the tag and the
                ' fourth goes into DevType, e.g. module 4 with IG gives TERMO4IG and DevType 1.
                For Each dr As DataRow In ds.Tables(0).Rows
                    QueryTermostato(dr("numeromodulo"), DrvID, "IG", "1", LogDir, "AO", "0", "255", "4.5", "30")
                    QueryTermostato(dr("numeromodulo"), DrvID, "IN", "2", LogDir, "AO", "0", "255", "4.5", "30")
                    QueryTermostato(dr("numeromodulo"), DrvID, "IV", "3", LogDir, "AO", "0", "255", "4.5", "30")
                    QueryTermostato(dr("numeromodulo"), DrvID, "EG", "5", LogDir, "AO", "0", "255", "4.5", "30")
                    QueryTermostato(dr("numeromodulo"), DrvID, "EN", "6", LogDir, "AO", "0", "255", "4.5", "30")
                    ' Only this entry uses an engineering range of 10 to 35.5; the others use 4.5
                    ' to 30, except MODO at 0 to 255 and TR, an AI tag with every range value at
                    ' 0.
                    QueryTermostato(dr("numeromodulo"), DrvID, "EV", "7", LogDir, "AO", "0", "255", "10", "35.5")
                    QueryTermostato(dr("numeromodulo"), DrvID, "MODO", "9", LogDir, "AO", "0", "255", "0", "255")
                    QueryTermostato(dr("numeromodulo"), DrvID, "TR", "10", LogDir, "AI", "0", "0", "0", "0")
                Next dr

                'dimmer
                strQuery = "select numeromodulo,numeroUscita,descrizioneuscita,tipouscita from usciteanalogiche where tipouscita='3' group by numeromodulo,numeroUscita,descrizioneuscita,tipouscita"
                ' Only analog outputs of type 3 are read; each becomes an AO tag with raw range 0
                ' to 255 and engineering range 0 to 100, addressed by output number on the
                ' module's SlaveID.
                da = New OleDbDataAdapter(strQuery, conn)
                ds = New DataSet
                da.Fill(ds, "usciteanalogiche")

                For Each dr As DataRow In ds.Tables(0).Rows

                    galtero_query = "INSERT INTO Tbl_Tags ("
                    galtero_query = galtero_query + "ID,Description,address,BitPosition"
                    galtero_query = galtero_query + ",type,min_raw,max_raw,min_eu,max_eu"
                    galtero_query = galtero_query + ",val,ID_Device,notes,swapBytes,swapBits"
                    galtero_query = galtero_query + ",SlaveID,ReadSource,AreaType,MemoryType"
                    galtero_query = galtero_query + ",DevType,TermNumber,ExNo,TagAmbiente"
                    galtero_query = galtero_query + ",ScriptToExecute)"
                    galtero_query = galtero_query + " VALUES("
                    ' Padded like the digital outputs, e.g. module 7 and output 1 give
                    ' DIMMER007001.
                    GalteroTagID = IDProv.GetTagID("DIMMER" & dr("numeromodulo").ToString.PadLeft(3, "0") & dr("numeroUscita").ToString.PadLeft(3, "0"))
                    IDProv.AddTagID(GalteroTagID)
                    galtero_query = galtero_query + "'" & SqlText(GalteroTagID) & "'"
                    galtero_query = galtero_query + ",'" & dr("descrizioneuscita").ToString.Replace("'", "''") & "'"
                    galtero_query = galtero_query & ",'" & SqlText(dr("numeroUscita")) & "'"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ",'AO'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'255'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'100'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'" & DrvID & "'"
                    galtero_query = galtero_query + ",'" & LogDir & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query & ",'" & SqlText(dr("numeromodulo")) & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",''"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ")"
                    db.execQuery(galtero_query)
                Next dr

                'modulo carichi storico
                strQuery = "select numeromodulo from modulicarichi group by numeromodulo"
                ' One tag per distinct module, with address fixed at 1 and no padding in the ID,
                ' e.g. module 3 gives CARICHI3.
                da = New OleDbDataAdapter(strQuery, conn)
                ds = New DataSet
                da.Fill(ds, "modulicarichi")

                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim min_raw, max_raw, min_eu, max_eu As String
                    min_raw = "0"
                    max_raw = "255"
                    min_eu = "0"
                    ' Engineering range paired with the raw range 0 to 255 in the min and max
                    ' columns below.
                    max_eu = "12.224"
                    galtero_query = "INSERT INTO Tbl_Tags ("
                    galtero_query = galtero_query + "ID,Description,address,BitPosition"
                    galtero_query = galtero_query + ",type,min_raw,max_raw,min_eu,max_eu"
                    galtero_query = galtero_query + ",val,ID_Device,notes,swapBytes,swapBits"
                    galtero_query = galtero_query + ",SlaveID,ReadSource,AreaType,MemoryType"
                    galtero_query = galtero_query + ",DevType,TermNumber,ExNo,TagAmbiente"
                    galtero_query = galtero_query + ",ScriptToExecute)"
                    galtero_query = galtero_query + " VALUES("
                    GalteroTagID = IDProv.GetTagID("CARICHI" & dr("numeromodulo"))
                    IDProv.AddTagID(GalteroTagID)
                    galtero_query = galtero_query + "'" & SqlText(GalteroTagID) & "'"
                    galtero_query = galtero_query + ",'Consumo watt'"
                    galtero_query = galtero_query + ",'1'"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ",'AI'"
                    galtero_query = galtero_query + ",'" & min_raw & "'"
                    galtero_query = galtero_query + ",'" & max_raw & "'"
                    galtero_query = galtero_query + ",'" & min_eu & "'"
                    galtero_query = galtero_query + ",'" & max_eu & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'" & DrvID & "'"
                    galtero_query = galtero_query + ",'" & LogDir & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query & ",'" & SqlText(dr("numeromodulo")) & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    ' DevType 11 marks load-module tags.
                    galtero_query = galtero_query + ",'11'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",''"
                    galtero_query = galtero_query + ",'-1'"

                    galtero_query = galtero_query + ")"
                    db.execQuery(galtero_query)
                Next dr

                ' Only input types 0 and 4 are read; risoluzione then decides both the ID prefix
                ' and the DevType.
                strQuery = "select numeromodulo, numeroingresso, descrizioneingresso, risoluzione from ingressianalogici where tipoingresso in ('0', '4') group by numeromodulo, numeroingresso, descrizioneingresso, risoluzione"
                da = New OleDbDataAdapter(strQuery, conn)
                ds = New DataSet
                da.Fill(ds, "ingressianalogici")

                For Each dr As DataRow In ds.Tables(0).Rows
                    galtero_query = "INSERT INTO Tbl_Tags ("
                    galtero_query = galtero_query + "ID,Description,address,BitPosition"
                    galtero_query = galtero_query + ",type,min_raw,max_raw,min_eu,max_eu"
                    galtero_query = galtero_query + ",val,ID_Device,notes,swapBytes,swapBits"
                    galtero_query = galtero_query + ",SlaveID,ReadSource,AreaType,MemoryType"
                    galtero_query = galtero_query + ",DevType,TermNumber,ExNo,TagAmbiente"
                    galtero_query = galtero_query + ",ScriptToExecute)"
                    galtero_query = galtero_query + " VALUES("
                    ' risoluzione 3 gives a TEMP prefix and DevType 10, anything else gives AI and
                    ' DevType 0; e.g. module 5, input 2 with risoluzione 3 gives TEMP005002.
                    If dr("risoluzione") = "3" Then
                        GalteroTagID = IDProv.GetTagID("TEMP" & dr("numeromodulo").ToString.PadLeft(3, "0") & dr("numeroingresso").ToString.PadLeft(3, "0"))
                    Else
                        GalteroTagID = IDProv.GetTagID("AI" & dr("numeromodulo").ToString.PadLeft(3, "0") & dr("numeroingresso").ToString.PadLeft(3, "0"))
                    End If
                    IDProv.AddTagID(GalteroTagID)
                    galtero_query = galtero_query + "'" & SqlText(GalteroTagID) & "'"
                    galtero_query = galtero_query + ",'" & dr("descrizioneingresso").ToString.Replace("'", "''") & "'"
                    galtero_query = galtero_query & ",'" & SqlText(dr("numeroingresso")) & "'"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ",'AI'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'" & DrvID & "'"
                    galtero_query = galtero_query + ",'" & LogDir & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query & ",'" & SqlText(dr("numeromodulo")) & "'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    If dr("risoluzione") = "3" Then
                        galtero_query = galtero_query + ",'10'"
                    Else
                        galtero_query = galtero_query + ",'0'"
                    End If
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",'0'"
                    galtero_query = galtero_query + ",''"
                    galtero_query = galtero_query + ",'-1'"
                    galtero_query = galtero_query + ")"
                    db.execQuery(galtero_query)
                Next dr

                ''preleviamo le zone delle uscite digitali
                strQuery = "select zonaUscita,tipoUscita from usciteDigitali where zonauscita <> '0' and zonauscita is not null group by zonaUscita,tipoUscita"
                ' Zones of 0 or null are excluded; grouping by zone and type means a zone used by
                ' outputs of two types comes back as two rows.
                da = New OleDbDataAdapter(strQuery, conn)
                ds = New DataSet
                da.Fill(ds, "usciteDigitali")

                For Each dr As DataRow In ds.Tables(0).Rows
                    galtero_query = "INSERT INTO Tbl_Tags ("
                    galtero_query = galtero_query + "ID,Description,address,BitPosition"
                    galtero_query = galtero_query + ",type,min_raw,max_raw,min_eu,max_eu"
                    galtero_query = galtero_query + ",val,ID_Device,notes,swapBytes,swapBits"
                    galtero_query = galtero_query + ",SlaveID,ReadSource,AreaType,MemoryType"
                    galtero_query = galtero_query + ",DevType,TermNumber,ExNo,TagAmbiente"
                    galtero_query = galtero_query + ",ScriptToExecute)"
                    galtero_query = galtero_query + " VALUES("
                    GalteroTagID = IDProv.GetTagID("ZONA" & dr("zonaUscita"))
                    ' The second row for a zone finds its ID already recorded and only shows a
                    ' message, so each zone gets a single TZONA tag built from the first of its
                    ' rows returned.
                    If IDProv.IDExists(GalteroTagID) Then
                        MsgBox(_d("ID_MSGIMPE018", dr("zonaUscita"), dr("tipoUscita")), MsgBoxStyle.Critical)
                    Else
                        IDProv.AddTagID(GalteroTagID)
                        galtero_query = galtero_query + "'" & SqlText(GalteroTagID) & "'"
                        ' Description is ZONA followed by the zone, the zone number is also the
                        ' address, and SlaveID stays 0.
                        galtero_query = galtero_query & ",'ZONA" & SqlText(dr("zonaUscita")) & "'"
                        galtero_query = galtero_query + ",'" & SqlText(dr("zonaUscita")) & "'"
                        galtero_query = galtero_query + ",'-1'"
                        galtero_query = galtero_query + ",'TZONA'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'" & DrvID & "'"
                        galtero_query = galtero_query + ",'" & LogDir & "'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        ' DevType is 1 when the zone row's output type is 2, otherwise 0.
                        If dr("tipoUscita") = "2" Then
                            galtero_query = galtero_query & ",'1'"
                        Else
                            galtero_query = galtero_query & ",'0'"
                        End If
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",'0'"
                        galtero_query = galtero_query + ",''"
                        galtero_query = galtero_query + ",'-1'"
                        galtero_query = galtero_query + ")"

                        db.execQuery(galtero_query)
                    End If
                Next dr

                ' Reached only when every source query and insert succeeded; an exception anywhere
                ' in the block jumps to the catch, and tags inserted before it stay in place.
                conn.Close()

                Dim messaggio As String
                messaggio = ""
                ' The summary mentions the driver and device only when this run created them; the
                ' completion message follows in every successful run.
                If addDrv Then
                    messaggio = _d("ID_MSGIMPE012") & DevID & "'."
                End If
                If addDev Then
                    messaggio = messaggio + Environment.NewLine + _d("ID_MSGIMPE013", DrvID, Environment.NewLine)
                End If
                If messaggio <> "" Then
                    MsgBox(messaggio, vbInformation)
                End If
                MsgBox(_d("ID_MSGIMPE014"), vbInformation)
            Catch ex As Exception
                MsgBox(_d("ID_MSGIMPE015") & ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Inserts one thermostat tag: slaveid is part of the ID and fills SlaveID, nomedevice fills
    ''' ID_Device, DescNote the notes and Valore2 the DevType, with the address fixed at 1.
    ''' </summary>
    Private Sub QueryTermostato(ByVal slaveid As String, ByVal nomedevice As String, ByVal Valore As String, ByVal Valore2 As String, ByVal DescNote As String, ByVal TipoTag As String, ByVal MinRaw As String, ByVal MaxRaw As String, ByVal MinEu As String, ByVal MaxEu As String)
        Dim galtero_termo_query As String
        galtero_termo_query = ""

        galtero_termo_query = "INSERT INTO Tbl_Tags ("
        galtero_termo_query = galtero_termo_query + "ID,Description,address,BitPosition"
        galtero_termo_query = galtero_termo_query + ",type,min_raw,max_raw,min_eu,max_eu"
        galtero_termo_query = galtero_termo_query + ",val,ID_Device,notes,swapBytes,swapBits"
        galtero_termo_query = galtero_termo_query + ",SlaveID,ReadSource,AreaType,MemoryType"
        galtero_termo_query = galtero_termo_query + ",DevType,TermNumber,ExNo,TagAmbiente"
        galtero_termo_query = galtero_termo_query + ",ScriptToExecute)"
        galtero_termo_query = galtero_termo_query + " VALUES ("
        ' No padding here, unlike the digital-output IDs, so module 12 with IN gives TERMO12IN;
        ' the ID is recorded so the later zone check sees it too.
        GalteroTagID = IDProv.GetTagID("TERMO" & slaveid & Valore)
        IDProv.AddTagID(GalteroTagID)
        galtero_termo_query = galtero_termo_query + "'" & SqlText(GalteroTagID) & "'"
        ' The description repeats the ID without the prefix.
        galtero_termo_query = galtero_termo_query + ",'TERMO" + SqlText(slaveid) + Valore + "'"
        galtero_termo_query = galtero_termo_query + ",'1'"
        galtero_termo_query = galtero_termo_query + ",'-1'"
        galtero_termo_query = galtero_termo_query + ",'" & TipoTag & "'"
        galtero_termo_query = galtero_termo_query + ",'" & MinRaw & "'"
        galtero_termo_query = galtero_termo_query + ",'" & MaxRaw & "'"
        galtero_termo_query = galtero_termo_query + ",'" & MinEu & "'"
        galtero_termo_query = galtero_termo_query + ",'" & MaxEu & "'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'" & nomedevice & "'"
        galtero_termo_query = galtero_termo_query + ",'" & DescNote & "'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'" & SqlText(slaveid) & "'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'" & Valore2 & "'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",'0'"
        galtero_termo_query = galtero_termo_query + ",''"
        galtero_termo_query = galtero_termo_query + ",'-1'"
        galtero_termo_query = galtero_termo_query + ")"
        db.execQuery(galtero_termo_query)
    End Sub
End Class
