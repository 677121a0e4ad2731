' Holds program-wide state for the designer and the helpers its forms call. That state covers
' license limits, feature flags, the shared cDB engine, the language object and the wait-form
' worker. Main loads the saved language, runs any command-line database job and ends, or else
' shows a splash screen and runs MenuForm. VerificaLicenza calls GetIShapeID and
' ControllaLicenzaPortable, may swap in a license stored in the database, and then fills the Max*
' and LicUse* fields. The query helpers all go through cDB, and translation goes through cLing, so
' both must exist before they are called. The wait helpers need WorkerReset before WaitStart.
#Region "Imports"
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Imports OmniconDBE
Imports System.ComponentModel
#End Region

Module Modulo

    'Tipi di comando
    Public Enum TipiComando

        ''' <summary>
        ''' Command-type codes. Values are explicit and non-contiguous (no 5, 55, 74 to 77 or 79)
        ''' and are not in numeric order: the IRTrans members 60, 66 and 67 come after 69. A new
        ''' member needs a number not already used here. The database helpers below test
        ''' TipoControllo against raw integers rather than enum members.
        ''' </summary>
        OnOff = 1
        Slider = 2
        Displayanalogicosolalettura = 3
        DisplayAnalogico = 4
        SliderRGB = 6
        DisplayRGB = 7
        Termostato = 8
        Multimedia = 9
        SuGiu = 10
        Video = 11
        Areasingola = 12
        BTAutomatismi = 13
        BTDimmer = 14
        BTGestioneenergia = 15
        BTTermoregolazione = 16
        BTSound = 17
        BTOnOff = 18
        Allarme = 19
        BTScenario = 20
        Tuttelearee = 21
        Persiane = 22
        Zona = 23
        Zona24 = 24
        CollegamentiWeb = 25
        DuemmegiTapparellaMotore1 = 26
        DuemmegiTapparellaMotore2 = 27
        DuemmegiDimmer = 28
        DuemmegiTermostato = 29
        VivaldiGIOVE = 30
        Streaming = 31
        DuemmegiDFCT = 32
        MultimediaDeviceMultipli = 33
        Nuvo = 34
        OnOffgenerico = 35
        ZonaMonitor2 = 36
        Tutondo = 37
        AreasingolaTecnoAlarm = 38
        TutteleareeTecnoAlarm = 39
        AllarmeTecnoAlarm = 40
        ELTapparella = 41
        ELScenario = 42
        ELGruppo = 43
        ELTermostato = 44
        ELDimmer = 45
        TapparellaVimar = 46
        WDBTapparella = 47
        WDBScenario = 48
        WDBGruppo = 49
        WDBTermostato = 50
        WDBDimmer = 51
        AreasingolaRokonet = 52
        TutteleareeRokonet = 53
        AllarmeRokonet = 54
        Gestionecarichi = 56
        GALTEROSonda = 57
        OnOffbitag = 58
        Irrigazione = 59
        TermoFantiniCosmi = 61
        TemperaturaFantiniCosmi = 62
        VMC = 63
        IPerBusDimmer = 64
        IPerBusTempSensor = 65
        DimmerAurel = 68
        TapparellaAurel = 69
        IRTransTVRemote = 60
        IRTransACRemote = 66
        IRTransSLIDERemote = 67
        IPerBusBlind = 70
        IPerBusPushbutton = 71
        InimArea = 72
        InimSensor = 73
        TermostatoGenerico = 78
        PaginaGenerica = 80
        VEDOAllarme = 81
        VEDOAreaSingola = 82
        VEDOTuttelearee = 83
        Trend = 84
    End Enum

    'Tipi Di controllo
    Public Enum TipiControllo
        ''' <summary>
        ''' Control-category codes with explicit values and gaps at 4, 7 and 13, so code must not
        ''' assume the members are contiguous when looping or sizing arrays.
        ''' </summary>
        Luce = 1
        Termostato = 2
        RGB = 3
        Allarme = 5
        MultiMedia = 6
        Videocamera = 8
        AreacentraleTechno = 9
        Automatismi = 10
        BTDimmer = 11
        GestioneEnergia = 12
        BTScenari = 14
        Display = 15
        Collegamentoweb = 16
        OnOffGenerico = 17
        AreacentraleTecnoAlarm = 18
        AreacentraleRokonet = 19
        Telecomando = 20
        Ventilazione = 21
        Trend = 22
    End Enum

    'Tipi di driver
    Public Enum TipiDriver
        ''' <summary>
        ''' Driver codes, explicit and with gaps at 28 and 39. The driver count in VerificaLicenza
        ''' filters out DRIVERTYPE 6, which is the same number as MultiMedia here.
        ''' </summary>
        ModbusTcp = 1
        ModbusRtu = 2
        Hakko = 3
        TechnoBus = 4
        CromoLed = 5
        MultiMedia = 6
        TechnoRS232 = 7
        BTicino = 8
        TechnoTCP = 9
        DuemmegiRtu = 10
        TechnoTCPClient = 11
        SimpleHomeRTU = 12
        SimpleSafeRTU = 13
        SimpleSafeTCP = 14
        SimpleSafeTCPClient = 15
        ComelitDVR49134 = 16
        BTEDVR = 17
        ComelitDVRRASPLUS = 18
        MultimediaDeviceMultipli = 19
        NuvoTcp = 20
        NuvoRtu = 21
        KNXFalcon = 22
        Tutondo = 23
        TecnoAlarm = 24
        WorldDataBus = 25
        Ellecasa = 26
        Rokonet = 27
        GALTERO = 29
        GalteRoDVR = 30
        HelvarNet = 31
        IRTRANSTCP = 32
        IPerBus = 33
        Aurel = 34
        Elkron = 35
        Inim = 36
        Echobus = 37
        EasyDom = 38
        Bacnet = 40
        SimpleSafeVedo = 41
        Telldus = 42
        THEBus = 43
        ZWave = 44
        OWL = 45
        Picnet = 46
        LoRa = 47
        EnOcean = 48
        Vimar = 49
        Vivaldi = 50
        Bentel = 51
    End Enum

    'Platform 
    Public Enum Platform
        ''' <summary>
        ''' Unknown is 0, the default value of any enum field, so Platforma reads Unknown until
        ''' something assigns it.
        ''' </summary>
        Unknown = 0
        Windows = 1
        Raspberry = 2
    End Enum

    Public LinguaCorrente As String
    ''' <summary>
    ''' ConfigCod and ConfigCodEx are filled by GetIShapeID from the Codice and CodiceExt columns of
    ''' the license file. VerificaLicenza loads them only while both are still empty.
    ''' </summary>
    Public ConfigCod As String
    Public ConfigCodEx As String
    Public TipoSoftware As String
    ''' <summary>
    ''' License limits. Each limit branch of VerificaLicenza assigns these: demo values (2 drivers,
    ''' 20 tags, 3 environments, 5 elements, 2 web maps), offline values, or numbers read from the
    ''' license. None of them is set when ControlloLicenzaAttivo is False, because the method
    ''' returns first.
    ''' </summary>
    Public MaxTagSupportati As Integer
    Public MaxTagUsati As Integer
    Public MaxAmbienti As Integer
    Public MaxElementiPerAmbiente As Integer
    Public MaxDrivers As Integer
    ''' <summary>
    ''' The demo branches set this to one minute after the check. The license-file and offline
    ''' branches leave it unchanged.
    ''' </summary>
    Public DataLimite As Date
    Public MaxMappeWeb As Integer

    ''' <summary>
    ''' Shared database engine used by every query helper in this module. Main creates it for the
    ''' command-line jobs. The helpers dereference it without a null check, so it must exist before
    ''' they run.
    ''' </summary>
    Public cDB As OmniconDBE.DBEngine

    ''' <summary>
    ''' Set in Main just before MenuForm runs, by joining the program folder and the
    ''' PercorsoGalteroMap setting with a backslash.
    ''' </summary>
    Public DesignApplicationPath As String
    Public RemoteConnection As String
    Public ColoreDefault As Color
    Public FontDefault As Font
    Public DimensioneDefault As Size
    Public ImpostazioniCorrenti As Impostazioni
    ''' <summary>
    ''' When False, VerificaLicenza returns success right after loading ConfigCod/ConfigCodEx and
    ''' touches no limit.
    ''' </summary>
    Public ControlloLicenzaAttivo As Boolean = True
    ''' <summary>
    ''' True when the DBHost setting is blank after trimming. VerificaLicenza then skips the
    ''' database license lookup and grants the offline limits.
    ''' </summary>
    Public ModoOffline As Boolean
    ''' <summary>
    ''' Created when the module is first used and reused by every WaitStart call. WaitHide only
    ''' hides it.
    ''' </summary>
    Public WaitForm As New WaitForm
    ''' <summary>
    ''' Replaced by WorkerReset. WaitStart, WaitCancel and WaitError dereference it, so WorkerReset
    ''' must run first.
    ''' </summary>
    Public BackWorker As BackgroundWorker
    Public GridColorEnabled As Color
    Public GridColorDisabled As Color

    Public Const DBName As String = "DEVICEINT"

    Public VersioneCustomizzazione As String
    Public Platforma As Platform
    Public TagHasExtraParams As Boolean
    Public MapTypeExists As Boolean
    Public IsAlarmReady As Boolean

    ''' <summary>
    ''' A single shared instance, so cookies and the Referer chain carry over between all requests
    ''' made through it.
    ''' </summary>
    Public CAWebClient As New CookieAwareWebClient

#Region "Check Internet connection"
    ''' <summary>
    ''' Returns True only when the ping succeeds. A timeout, a name-resolution failure or any other
    ''' exception gives False instead of propagating.
    ''' </summary>
    Public Function IsMyGalteRoInternetConnected() As Boolean
        Try
            Return My.Computer.Network.Ping("tools.example")

        Catch ex As Exception

        End Try
        Return False
    End Function
#End Region

#Region "Setting dataset functions"
    ''' <summary>
    ''' Per-user settings file in the local application-data folder for this user and application,
    ''' kept apart from the database.
    ''' </summary>
    Private SettingFileName As String = Path.Combine(Application.LocalUserAppDataPath, "SettingPar.xml")
    ''' <summary>
    ''' Created lazily by InitSettingDs and kept for the life of the process, so rows read or
    ''' written earlier stay in memory.
    ''' </summary>
    Private SettingDs As DataSet

    ''' <summary>
    ''' Returns at once when the dataset already exists, so both accessors can call it on every use
    ''' without resetting rows.
    ''' </summary>
    Public Sub InitSettingDs()
        If Not IsNothing(SettingDs) Then Exit Sub

        SettingDs = New DataSet
        ' The file and the row filters rely on a table named ParVal with string columns Par and
        ' Val. ReadXml fills rows into this existing schema.
        Dim dt As New DataTable("ParVal")
        dt.Columns.Add("Par", Type.GetType("System.String"))
        dt.Columns.Add("Val", Type.GetType("System.String"))
        SettingDs.Tables.Add(dt)
    End Sub

    ''' <summary>
    ''' Returns defval when the settings file is missing, without creating the dataset. Otherwise it
    ''' loads the file into the shared dataset and returns Val from the first row whose Par equals
    ''' par. No match also gives defval.
    ''' </summary>
    Public Function GetSettingPar(ByVal par As String, ByVal defval As String) As String
        Dim dv As DataView

        If Not File.Exists(SettingFileName) Then
            Return defval

        Else
            InitSettingDs()

            SettingDs.ReadXml(SettingFileName)
            dv = SettingDs.Tables("ParVal").DefaultView
            ' RowFilter uses DataView expression syntax with the name wrapped in single quotes.
            ' For example, par Lang becomes the filter Par='Lang'.
            dv.RowFilter = "Par='" & par & "'"

            If dv.Count > 0 Then
                Return CStr(dv.Item(0)("Val"))

            Else
                Return defval

            End If
        End If
    End Function

    ''' <summary>
    ''' Updates the first row with a matching Par, or appends a new row. It then rewrites the whole
    ''' file from the in-memory table, which holds only rows placed there by earlier GetSettingPar
    ''' reads and SetSettingPar calls.
    ''' </summary>
    Public Sub SetSettingPar(ByVal par As String, ByVal val As String)
        Dim dv As DataView
        Dim dr As DataRow

        InitSettingDs()

        dv = SettingDs.Tables("ParVal").DefaultView
        dv.RowFilter = "Par='" & par & "'"

        If dv.Count > 0 Then
            dv.Item(0)("Val") = val

        Else
            dr = SettingDs.Tables("ParVal").NewRow()
            dr("Par") = par
            dr("Val") = val
            SettingDs.Tables("ParVal").Rows.Add(dr)

        End If

        SettingDs.WriteXml(SettingFileName)

    End Sub
#End Region

    ''' <summary>
    ''' Entry point. Switches are matched case-insensitively. The database switches do their job and
    ''' end the process with End, so the GUI never starts for them. With no switch it shows the
    ''' splash for 2.5 seconds, then runs MenuForm on this STA thread.
    ''' </summary>
    <STAThread()>
    Public Sub Main(ByVal Args As String())
        Dim i As Integer

        'Gestione parametri da lanciare da barra comandi
        Dim PortableMode As Boolean = False
        Dim DBBackupDestPath As String = ""

        ' The language is loaded first so that cLing exists before anything calls Traduci. The
        ' setting is stored as a string and converted here.
        CodiceLingua = CInt(My.Settings.CodiceLingua)
        cLing = New Lingua(CodiceLingua)

        For i = 0 To Args.Length - 1
            Select Case UCase(Args(i))
                Case "-XDB" 'Conversione DB 
                    i = i + 1
                    If i < Args.Length Then
                        DBBackupDestPath = Args(i)
                        PortableMode = True
                    Else
                        MsgBox("Missing filename", MsgBoxStyle.OkOnly)
                        End
                    End If

                ' -DBTESTAPI <server> <n> <stmt1>…<stmtn> runs the n statements in one
                ' transaction, then ends. Trace for -DBTESTAPI host 2 A B: i goes to 1 (host),
                ' then to 2 (n=2). The check 2+2>=5 is false, so i becomes 3, Stmt(0)=A and
                ' Stmt(1)=B.
                Case "-DBTESTAPI"
                    Dim DBServerAddress As String
                    Dim Stmt() As String

                    ' Requires at least the server and the count to follow the switch.
                    If (i + 2) >= Args.Length Then
                        MsgBox("Missing par", MsgBoxStyle.OkOnly)
                        End
                    End If

                    i = i + 1
                    DBServerAddress = Args(i)

                    i = i + 1

                    ' A non-numeric count makes CInt throw, and no handler in Main covers the
                    ' argument loop.
                    Dim n As Integer = CInt(Args(i))

                    ' With i at the count, the last statement sits at i+n, which must be below
                    ' Args.Length.
                    If (i + n) >= Args.Length Then
                        MsgBox("Missing par", MsgBoxStyle.OkOnly)
                        End
                    End If

                    i = i + 1

                    ' The upper bound is at least 1, so the array always has two or more slots.
                    ' The loops read only indices 0 to n-1.
                    ReDim Stmt(Math.Max(n - 1, 1))
                    For j As Integer = 0 To n - 1
                        Stmt(j) = Args(i + j)
                    Next

                    cDB = New DBEngine(DBServerAddress, "", "")
                    ' If a statement throws, CommitTransaction is not reached and the exception
                    ' leaves Main.
                    cDB.BeginTransaction()
                    For j As Integer = 0 To n - 1
                        cDB.execQuery(Stmt(j))
                    Next
                    cDB.CommitTransaction()

                    End

                ' -DBTEST <outfile> <query> runs the query on the local database, writes the
                ' result with its schema to outfile, then ends. Any missing argument falls through
                ' to the Missing par message.
                Case "-DBTEST"
                    Dim Html As String
                    Dim Mydt As New DataSet

                    i = i + 1

                    If i < Args.Length Then
                        DBBackupDestPath = Args(i)
                        i = i + 1

                        If i < Args.Length Then
                            Html = Args(i)
                            cDB = New DBEngine("localhost", "domo", "DOMOUSR",
                            "<password>", 2, False)
                            cDB.readQuery(Html, Mydt)
                            Mydt.WriteXml(DBBackupDestPath, XmlWriteMode.WriteSchema)
                            End
                        End If
                    End If

                    MsgBox("Missing par", MsgBoxStyle.OkOnly)
                    End
            End Select
        Next

        ' Runs the -XDB export. It needs the filename captured above, opens the local database and
        ' hands the XML dump to MenuForm.SaveDBToXML. Success and a connection error both end the
        ' process.
        If PortableMode Then

            If DBBackupDestPath.Length = 0 Then
                MsgBox("Missing filename 2", MsgBoxStyle.OkOnly)
                End
            End If

            Try
                cDB = New DBEngine("localhost", "domo", "DOMOUSR", "<password>", 2, False)

                ' Reading My.Forms.MenuForm creates the default form instance without showing it,
                ' so its export method runs without starting the GUI.
                My.Forms.MenuForm.SaveDBToXML(DBBackupDestPath)

            Catch ex As Exception
                MsgBox("Error in db connection: " & ex.Message)
                End
            End Try

            MsgBox("db saved to: " & DBBackupDestPath)
            End
        End If

        Dim SplashScreen As New SplashScreen1()

        SplashScreen.Show()
        ' The splash is shown and this thread then sleeps, so the splash stays for a fixed 2.5
        ' seconds whatever else is loading.
        System.Threading.Thread.Sleep(2500)
        SplashScreen.Close()

        'Lingua corrente
        DesignApplicationPath = My.Application.Info.DirectoryPath & "\" & My.Settings.PercorsoGalteroMap

        Try
            ' Runs the message loop with MenuForm as the main form. An exception escaping it is
            ' swallowed, and Main returns without a message.
            Application.Run(My.Forms.MenuForm)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Created at the start of Main; the module-level Traduci functions read through it.
    ''' </summary>
    Public cLing As Lingua
    Public CodiceLingua As Integer

#Region "Variables"
    ''' <summary>
    ''' No size is given here. CaricaListaPics writes indices up to 110, so the array must be
    ''' dimensioned to at least 110 before that call.
    ''' </summary>
    Public ListaPics() As String
    Public NomeIntestatario As String

    ''' <summary>
    ''' Declared without a type, so it is Object. The offline branch of VerificaLicenza stores the
    ''' Integer 1 in it and the connected branch stores a Boolean.
    ''' </summary>
    Public UseMultiLangControls

    ''' <summary>
    ''' Feature flags from the license. VerificaLicenza reads each one only when the database is
    ''' connected and the matching column exists; otherwise the old value stays. The offline branch
    ''' sets LicType to -1 and seven of the flags to 1.
    ''' </summary>
    Public LicType As Integer
    Public LicUseMultimedia As Integer
    Public LicUseScript As Integer
    Public LicUseWebcam As Integer
    Public LicUseJukebox As Integer
    Public LicUseMapWeb As Integer
    Public LicUseWeekSched As Integer
    Public LicUseDataLogger As Integer
    Public LicUseAlarm As Integer
    Public LicUseEvent As Integer
    Public LicUseUsers As Integer

    Public CustomVersion As String

#End Region

#Region "Immagini"
    ''' <summary>
    ''' Loads an image from disk. On failure it shows the translated message with the exception text
    ''' and returns Nothing, so callers must handle a null image. Image.FromFile keeps the file
    ''' locked for as long as the image lives.
    ''' </summary>
    Public Function CaricaImmagine(ByVal path As String) As Image
        Dim img As Image

        Try
            img = Image.FromFile(path)
        Catch ex As Exception
            MsgBox(Traduci("ID_MSGIMED016") & " " & ex.Message)
            Return Nothing
        End Try

        Return img
    End Function

    ''' <summary>
    ''' Fills ListaPics with full paths under &lt;startup&gt;\skin\&lt;path&gt;\icons\ and does not
    ''' check that the files exist. For example, path Default gives index 1 =
    ''' &lt;startup&gt;\skin\Default\icons\bagno.jpg. Indices are fixed and sparse: 0, 33–38, 49–70,
    ''' 75–78, 96–106, 108 and 109 are not written and keep their previous value.
    ''' </summary>
    Public Sub CaricaListaPics(ByVal path As String)
        Dim percorso As String = Application.StartupPath & "\skin\" & path & "\icons\"

        ListaPics(1) = percorso & "bagno.jpg"
        ListaPics(2) = percorso & "camera_da_letto.jpg"
        ListaPics(3) = percorso & "cucina.jpg"
        ListaPics(4) = percorso & "salotto.jpg"
        ListaPics(5) = percorso & "garage.jpg"
        ListaPics(6) = percorso & "scenari.jpg"
        ListaPics(7) = percorso & "illuminazione.jpg"
        ListaPics(8) = percorso & "temperatura.jpg"
        ListaPics(9) = percorso & "impostazioni.jpg"
        ListaPics(10) = percorso & "gadgets.jpg"
        ListaPics(11) = percorso & "allarme.jpg"
        ListaPics(12) = percorso & "lock.jpg"
        ListaPics(13) = percorso & "luci_dimmerate.jpg"
        ListaPics(14) = percorso & "multimedia.jpg"
        ListaPics(15) = percorso & "pic_allarme.jpg"
        ListaPics(16) = percorso & "pic_bagno.jpg"
        ListaPics(17) = percorso & "pic_camera_da_letto.jpg"
        ListaPics(18) = percorso & "pic_cucina.jpg"
        ListaPics(19) = percorso & "pic_folder.jpg"
        ListaPics(20) = percorso & "pic_garage.jpg"
        ListaPics(21) = percorso & "pic_illuminazione.jpg"
        ListaPics(22) = percorso & "pic_impostazioni.jpg"
        ListaPics(23) = percorso & "pic_luci_dimmerate.jpg"
        ListaPics(24) = percorso & "pic_multimedia.jpg"
        ListaPics(25) = percorso & "pic_multimedia_mp3.jpg"
        ListaPics(26) = percorso & "pic_salotto.jpg"
        ListaPics(27) = percorso & "pic_scenari.gif"
        ListaPics(28) = percorso & "pic_tapparella_elettrica.jpg"
        ListaPics(29) = percorso & "pic_temperatura.jpg"
        ListaPics(30) = percorso & "pic_unlock.jpg"
        ListaPics(31) = percorso & "tapparella_elettrica.jpg"
        ListaPics(32) = percorso & "unlock.jpg"
        ListaPics(39) = percorso & "pic_luci_on.jpg"
        ListaPics(40) = percorso & "pic_luci_off.jpg"
        ListaPics(41) = percorso & "pic_display_analogico.jpg"
        ListaPics(42) = percorso & "pic_display_analogico_numerico.jpg"
        ListaPics(43) = percorso & "pic_display_analogico_stringa.jpg"
        ListaPics(44) = percorso & "pic_push_button.jpg"
        ListaPics(45) = percorso & "pic_tapparella_elettrica_up.jpg"
        ListaPics(46) = percorso & "pic_tapparella_elettrica_down.jpg"
        ListaPics(47) = percorso & "pic_power_management.jpg"
        ListaPics(48) = percorso & "pic_allarme_avviso.jpg"
        ListaPics(71) = percorso & "pic_persiana.jpg"
        ListaPics(72) = percorso & "pic_persiana_open.jpg"
        ListaPics(73) = percorso & "pic_persiana_close.jpg"
        ListaPics(74) = percorso & "pic_web.jpg"
        ListaPics(79) = percorso & "pic_video.gif"
        ListaPics(80) = percorso & "AmbienteGenerico.jpg"
        ListaPics(81) = percorso & "darsena.jpg"
        ListaPics(82) = percorso & "giardino.jpg"
        ListaPics(83) = percorso & "terrazzo.jpg"
        ListaPics(84) = percorso & "lavanderia.jpg"
        ListaPics(85) = percorso & "studio.jpg"
        ListaPics(86) = percorso & "fun_citofono.jpg"
        ListaPics(87) = percorso & "fun_multimedia.jpg"
        ListaPics(88) = percorso & "fun_luci.jpg"
        ListaPics(89) = percorso & "fun_termostato.jpg"
        ListaPics(90) = percorso & "fun_telecamera.jpg"
        ListaPics(91) = percorso & "fun_automatismi.jpg"
        ListaPics(92) = percorso & "piscina.jpg"
        ListaPics(93) = percorso & "palestra.jpg"
        ListaPics(94) = percorso & "tennis.jpg"
        ListaPics(95) = percorso & "ctrlgen.jpg"
        ListaPics(107) = percorso & "ventilazione.jpg"
        ListaPics(110) = percorso & "charts.png"
    End Sub
#End Region

#Region "Licenza"
    ''' <summary>
    ''' Checks a license bound to a drive. Returns False when the file is missing or unreadable (the
    ''' latter after a message), when ConfigPortable is absent, or when it is not 1. With
    ''' ConfigPortable 1 and no stored serial, the user is asked to bind the license to the
    ''' program's drive. Yes stores that drive's serial in the file but leaves the result False. No
    ''' asks the application to exit. With a stored serial, the method compares it to the current
    ''' drive and returns True.
    ''' </summary>
    Public Function ControllaLicenzaPortable(ByVal PercorsoFileLicenza As String) As Boolean
        Dim Risultato As Boolean
        Dim dsLicenza As New DataSet

        Risultato = False
        If File.Exists(PercorsoFileLicenza) Then
            Dim Errore As String = ""
            ' Cryptographer.ReadXml reports failure as a non-empty string rather than an
            ' exception; an empty string means the dataset was filled.
            Errore = DBECryptography.Cryptographer.ReadXml(dsLicenza, PercorsoFileLicenza)
            If Errore <> "" Then
                MessageBox.Show("Unable to read licence file: " & Errore)
                Return False
            End If

            Try
                Dim ConfigPortable As String = "0"
                Dim SerialeVolume As String = ""

                Try
                    ConfigPortable = CStr(dsLicenza.Tables(0).Rows(0)("ConfigPortable"))
                Catch ex As Exception
                    Return False
                End Try

                Try
                    SerialeVolume = CStr(dsLicenza.Tables(0).Rows(0)("VolumeSerialNumber"))
                Catch ex As Exception
                    ' A file without VolumeSerialNumber gets the column added in memory, so a
                    ' later write-back can store a serial in it. SerialeVolume stays empty, which
                    ' leads to the binding prompt.
                    dsLicenza.Tables(0).Columns.Add("VolumeSerialNumber", SerialeVolume.GetType(), "")
                End Try

                If ConfigPortable = "1" Then
                    If SerialeVolume = "" Then
                        Dim Risposta As Object
                        Risposta = MessageBox.Show(CStr(Traduci("ID_MSGMD10023")), "Portable application", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If Risposta = DialogResult.No Then
                            Application.Exit()
                        ElseIf Risposta = DialogResult.Yes Then
                            ' The serial is read for the root of the program folder, for example
                            ' C:\ when the program runs from C:\App. The helper signals failure
                            ' with a string starting ERROR: instead of throwing.
                            Dim SerialeDisco As String = DBECryptography.Cryptographer.GetVolumeSerialNumber(Path.GetPathRoot(My.Application.Info.DirectoryPath))
                            If SerialeDisco.StartsWith("ERROR:") Then
                                MessageBox.Show(SerialeDisco & " - Unita' disco non valida / Drive unit not valid", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                Application.Exit()
                            Else
                                dsLicenza.Tables(0).Rows(0)("VolumeSerialNumber") = SerialeDisco
                                DBECryptography.Cryptographer.WriteXml(dsLicenza, PercorsoFileLicenza)
                            End If
                        End If
                    Else
                        Dim SerialeAttuale As String = DBECryptography.Cryptographer.GetVolumeSerialNumber(Path.GetPathRoot(My.Application.Info.DirectoryPath))
                        If SerialeAttuale.StartsWith("ERROR:") Then
                            MessageBox.Show(SerialeAttuale & " - Unita' disco non valida / Drive unit not valid", "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            Application.Exit()
                        ElseIf SerialeVolume <> SerialeAttuale Then
                            MessageBox.Show(CStr(Traduci("ID_MSGMD10024")), "License control", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                            Application.Exit()
                        End If
                        Risultato = True
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If

        Return Risultato
    End Function

    ''' <summary>
    ''' Loads ConfigCod from the Codice column and ConfigCodEx from CodiceExt. A missing file, an
    ''' unreadable file or a missing Codice leaves both fields untouched. VerificaLicenza calls it
    ''' only for this side effect.
    ''' </summary>
    Public Function GetIShapeID(ByVal PercorsoFileLicenza As String) As Boolean
        Dim Risultato As Boolean
        Dim dsLicenza As New DataSet

        Risultato = False
        If File.Exists(PercorsoFileLicenza) Then
            Dim Errore As String = ""
            Errore = DBECryptography.Cryptographer.ReadXml(dsLicenza, PercorsoFileLicenza)
            If Errore <> "" Then
                Return False
            End If

            Try
                ConfigCod = CStr(dsLicenza.Tables(0).Rows(0)("Codice"))
            Catch ex As Exception
                Return False
            End Try

            Try
                ' A file without CodiceExt keeps the previous ConfigCodEx and raises no error.
                ConfigCodEx = CStr(dsLicenza.Tables(0).Rows(0)("CodiceExt"))
            Catch ex As Exception
            End Try
        End If

        Return Risultato
    End Function

    ''' <summary>
    ''' Applies the license and returns "" on success or a translated message on failure; an
    ''' unexpected exception gives ID_MSGMD10007. Steps in order: load codes, set demo limits if
    ''' there is no file, take offline mode from DBHost, check portability, optionally use the
    ''' database copy, then choose one of three limit sets. After that come the custom-version rules
    ''' and, when DBConnected, the feature flags.
    ''' </summary>
    Public Function VerificaLicenza(ByVal PercorsoFileLicenza As String, ByVal DBConnected As Boolean) As String
        Dim dsLicenza As DataSet
        Dim Host As String
        Dim LicenzaPortable As Boolean
        Dim LicenzaDaDB As Object

        Try
            ' String = in Visual Basic treats Nothing like an empty string, so fields that were
            ' never assigned also pass this test.
            If ConfigCod = "" And ConfigCodEx = "" Then
                GetIShapeID(PercorsoFileLicenza)
            End If

            If Not ControlloLicenzaAttivo Then
                Return ""
            End If

            ' Early demo limits. The branches below assign the limits again, so these values
            ' remain only if an exception returns before that happens.
            If Not File.Exists(PercorsoFileLicenza) Then
                NomeIntestatario = CStr(Traduci("ID_MSGMD10002"))
                MaxDrivers = 2
                MaxTagSupportati = 20
                MaxAmbienti = 3
                MaxElementiPerAmbiente = 5
                MaxMappeWeb = 2
                DataLimite = Now.AddMinutes(1)
            End If

            Host = My.Settings.DBHost.Trim()
            If Host = "" Then
                ModoOffline = True
            Else
                ModoOffline = False
            End If

            ' Checked before the database copy can replace PercorsoFileLicenza, so portability is
            ' judged on the file passed in.
            LicenzaPortable = ControllaLicenzaPortable(PercorsoFileLicenza)
            LicenzaDaDB = False

            If Not ModoOffline Then
                ModoOffline = False
                Try
                    Dim dsParametri As New DataSet
                    Dim XmlLicenza As String = ""
                    ' A license stored as plain XML under PAR RTLicense takes priority. It is
                    ' parsed, written out encrypted to a temp file, and that file is used for the
                    ' rest of the method. Any failure is swallowed, and the local file is used
                    ' instead.
                    cDB.readQuery("SELECT VAL FROM TBL_PARAMETERS WHERE PAR='RTLicense' ", dsParametri)
                    If dsParametri.Tables(0).Rows.Count > 0 Then
                        XmlLicenza = CStr(dsParametri.Tables(0).Rows(0)(0))
                        Dim FileTemp As String = Path.GetTempFileName()
                        Dim dsTemp As New DataSet
                        Dim Reader As New XmlTextReader(New StringReader(XmlLicenza))
                        ' With no resolver, the parser does not fetch external entities or DTDs
                        ' referenced by the stored XML.
                        Reader.XmlResolver = Nothing
                        dsTemp.ReadXml(Reader)
                        DBECryptography.Cryptographer.WriteXml(dsTemp, FileTemp)
                        LicenzaDaDB = True
                        PercorsoFileLicenza = FileTemp
                    End If
                Catch ex As Exception
                End Try
            End If

            dsLicenza = New DataSet

            ' The BELBEDEX configuration is treated as offline even when a host is set.
            If File.Exists(PercorsoFileLicenza) And Not ModoOffline And Not (My.Settings.ConfType.ToUpper() = "BELBEDEX") Then
                Dim Errore As String = ""
                Errore = DBECryptography.Cryptographer.ReadXml(dsLicenza, PercorsoFileLicenza)
                If Errore <> "" Then
                    Return Errore
                End If

                ' Portable licenses skip the motherboard check, and so does a license loaded from
                ' the database. Otherwise ValidateMB2 runs first, and ValidateMB runs only when it
                ' fails; the message from ValidateMB is what gets returned.
                If Not LicenzaPortable Then
                    Dim SerialeMB As String = ""
                    Dim Esito As String = ""
                    Try
                        SerialeMB = CStr(dsLicenza.Tables(0).Rows(0)("MBsn"))
                        If Not LicenzaDaDB Then
                            Esito = DBECryptography.Cryptographer.ValidateMB2(SerialeMB)
                            If Esito <> "" Then
                                Esito = DBECryptography.Cryptographer.ValidateMB(SerialeMB)
                                If Esito <> "" Then
                                    Return Esito
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        Return Traduci("ID_MSGMD10001", ex.Message)
                    End Try
                End If

                ' The temp copy is deleted as soon as it has been read, before the limits are
                ' parsed.
                If LicenzaDaDB Then
                    File.Delete(PercorsoFileLicenza)
                End If

                Try
                    NomeIntestatario = CStr(dsLicenza.Tables(0).Rows(0)("Intestatario"))
                    MaxDrivers = CInt(dsLicenza.Tables(0).Rows(0)("Drivers"))
                    MaxTagSupportati = CInt(dsLicenza.Tables(0).Rows(0)("Tags"))
                    MaxAmbienti = CInt(dsLicenza.Tables(0).Rows(0)("Ambienti"))
                    MaxElementiPerAmbiente = CInt(dsLicenza.Tables(0).Rows(0)("ElementiAmbiente"))
                    TipoSoftware = CStr(dsLicenza.Tables(0).Rows(0)("TipoSoftware"))
                    Try
                        ' A license without NumMappeWeb allows 20 web maps. Any other missing
                        ' column aborts with ID_MSGMD10001.
                        MaxMappeWeb = CInt(dsLicenza.Tables(0).Rows(0)("NumMappeWeb"))
                    Catch ex As Exception
                        MaxMappeWeb = 20
                    End Try
                Catch ex As Exception
                    Return Traduci("ID_MSGMD10001", ex.Message)
                End Try

            ElseIf ModoOffline Or My.Settings.ConfType.ToUpper() = "BELBEDEX" Then
                ' Fixed offline limits: 24 drivers, 1000 tags, 99 environments, 99 elements each
                ' and 99 web maps, with LicType -1.
                NomeIntestatario = "OFFLINE license"
                MaxDrivers = 24
                MaxTagSupportati = 1000
                MaxAmbienti = 99
                MaxElementiPerAmbiente = 99
                LicType = -1
                LicUseMultimedia = 1
                LicUseJukebox = 1
                LicUseScript = 1
                LicUseWebcam = 1
                LicUseMapWeb = 1
                LicUseWeekSched = 1
                LicUseDataLogger = 1
                UseMultiLangControls = 1
                MaxMappeWeb = 99

            Else
                ' Reached when online, not BELBEDEX and no license file exists. It sets the same
                ' demo limits as above, with DataLimite one minute ahead.
                NomeIntestatario = CStr(Traduci("ID_MSGMD10002"))
                MaxDrivers = 2
                MaxTagSupportati = 20
                MaxAmbienti = 3
                MaxElementiPerAmbiente = 5
                MaxMappeWeb = 2
                DataLimite = Now.AddMinutes(1)
            End If

            ' Custom builds accept only their matching software type: MELDAVO requires INTEGRA,
            ' and GALTERO rejects it.
            If CustomVersion = "MELDAVO" And Not (TipoSoftware = "INTEGRA") Then
                Return CStr(Traduci("ID_MSGMD10025"))
            End If

            If CustomVersion = "GALTERO" And TipoSoftware = "INTEGRA" Then
                Return CStr(Traduci("ID_MSGMD10025"))
            End If

            ' Connected checks. The usemultilanguages parameter turns UseMultiLangControls on only
            ' when it equals 1. A non-numeric value makes Convert throw, which the outer handler
            ' turns into ID_MSGMD10007. Each count query must run; a failure returns ID_MSGMD10001
            ' with the error text.
            If DBConnected Then
                If Convert.ToInt32(LeggiParametro("usemultilanguages", "0")) = 1 Then
                    UseMultiLangControls = True
                Else
                    UseMultiLangControls = False
                End If

                Try
                    Dim dsDrivers As New DataSet
                    cDB.readQuery("SELECT COUNT(*) FROM TBL_DRIVERDESC WHERE DRIVERTYPE <> 6", dsDrivers)
                Catch ex As Exception
                    Return Traduci("ID_MSGMD10001", ex.Message)
                End Try

                Try
                    Dim dsTags As New DataSet
                    cDB.readQuery("SELECT COUNT(*) FROM TBL_TAGS WHERE COALESCE(ID_DEVICE,'')<>''", dsTags)
                Catch ex As Exception
                    Return Traduci("ID_MSGMD10001", ex.Message)
                End Try

                Try
                    Dim dsMenu As New DataSet
                    cDB.readQuery("SELECT COUNT(*) FROM TBL_MENU", dsMenu)
                Catch ex As Exception
                    Return Traduci("ID_MSGMD10001", ex.Message)
                End Try

                Try
                    Dim dsControlli As New DataSet
                    ' The query lists environments whose control count exceeds
                    ' MaxElementiPerAmbiente. For example, with the demo limit of 5, an
                    ' environment holding 6 controls appears.
                    cDB.readQuery("SELECT COUNT(IDCONTROLLO) FROM TBL_LISTACONTROLLI GROUP BY IDAMBIENTE HAVING COUNT(IDCONTROLLO)>" & CStr(MaxElementiPerAmbiente), dsControlli)
                Catch ex As Exception
                    Return Traduci("ID_MSGMD10001", ex.Message)
                End Try

                ' dsLicenza has no tables in the offline, BELBEDEX and demo branches, so the
                ' Tables.Count guard leaves every flag unchanged there.
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("TipoLicenza") Then
                    LicType = CInt(dsLicenza.Tables(0).Rows(0)("TipoLicenza"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseMultimedia") Then
                    LicUseMultimedia = CInt(dsLicenza.Tables(0).Rows(0)("UseMultimedia"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseScript") Then
                    LicUseScript = CInt(dsLicenza.Tables(0).Rows(0)("UseScript"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseWebcam") Then
                    LicUseWebcam = CInt(dsLicenza.Tables(0).Rows(0)("UseWebcam"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseJukebox") Then
                    LicUseJukebox = CInt(dsLicenza.Tables(0).Rows(0)("UseJukebox"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseMapWeb") Then
                    LicUseMapWeb = CInt(dsLicenza.Tables(0).Rows(0)("UseMapWeb"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseWeekSched") Then
                    LicUseWeekSched = CInt(dsLicenza.Tables(0).Rows(0)("UseWeekSched"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseDataLogger") Then
                    LicUseDataLogger = CInt(dsLicenza.Tables(0).Rows(0)("UseDataLogger"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseAlarm") Then
                    LicUseAlarm = CInt(dsLicenza.Tables(0).Rows(0)("UseAlarm"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseEvent") Then
                    LicUseEvent = CInt(dsLicenza.Tables(0).Rows(0)("UseEvent"))
                End If
                If dsLicenza.Tables.Count > 0 AndAlso dsLicenza.Tables(0).Columns.Contains("UseUsers") Then
                    LicUseUsers = CInt(dsLicenza.Tables(0).Rows(0)("UseUsers"))
                End If
            End If

            Return ""
        Catch ex As Exception
            Return CStr(Traduci("ID_MSGMD10007"))
        End Try
    End Function
#End Region

#Region "Database"
    ''' <summary>
    ''' Compares the database's DBVersion row with the DBVersion setting. The database side defaults
    ''' to 0.0.0 when the row is absent or duplicated. Returns "" when compatible, otherwise
    ''' ID_MSGMD10008 with both versions. Example: setting 2.1.5 accepts a database at 2.1.5 or
    ''' 2.1.9. It rejects 2.1.4, 2.2.0 and any value without exactly three dot-separated parts.
    ''' </summary>
    Public Function VerificaVersioneDB() As String
        Dim VersioneDB As String = "0.0.0"
        Dim PartiDB(), PartiApp() As String
        Dim ds As New DataSet
        Dim sql As String = "SELECT VAL FROM TBL_PARAMETERS WHERE PAR = 'DBVersion'"

        PartiApp = Split(My.Settings.DBVersion, ".")
        cDB.readQuery(sql, ds)
        If ds.Tables(0).Rows.Count = 1 Then
            VersioneDB = CStr(ds.Tables(0).Rows(0)("VAL"))
        End If
        PartiDB = Split(VersioneDB, ".")

        If Not (PartiDB.Length = 3) Or Not (PartiApp.Length = 3) Then
            Return Traduci("ID_MSGMD10008", VersioneDB, My.Settings.DBVersion)
        End If

        ' Major and minor parts must match exactly; the database's third part may be equal or
        ' greater. The third parts are compared as numbers, so "10" >= "9" passes.
        If Not (PartiDB(0) = PartiApp(0) And PartiDB(1) = PartiApp(1) And Val(PartiDB(2)) >= Val(PartiApp(2))) Then
            Return Traduci("ID_MSGMD10008", VersioneDB, My.Settings.DBVersion)
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Seeds the database from db0.fdb in the program folder through MenuForm, refreshes the form
    ''' title, then stores the database's DBVersion in Globali.VersioneDB. Returns False with a
    ''' critical message when the file is missing. The first version read swallows its exceptions;
    ''' the second is unguarded, so a failure there reaches the caller.
    ''' </summary>
    Public Function ImportaDBIniziale() As Boolean
        Dim FileDB As String = Path.Combine(My.Application.Info.DirectoryPath, "db0.fdb")

        If File.Exists(FileDB) Then
            Dim ds As DataSet
            Dim sql As String
            Dim FileTemp As String = Path.GetTempFileName()

            My.Forms.MenuForm.ImportDBFromFile(FileDB)
            My.Forms.MenuForm.ImpostaTitoloForm()
            My.Forms.MenuForm.Refresh()

            sql = "select VAL from Tbl_Parameters where PAR = 'DBVersion'"
            ds = New DataSet
            Try
                cDB.readQuery(sql, ds)
            Catch ex As Exception
            End Try

            ds.Clear()
            cDB.readQuery(sql, ds)
            If ds.Tables(0).Rows.Count = 1 Then
                Globali.VersioneDB = CStr(ds.Tables(0).Rows(0)("VAL"))
            End If
        Else
            MsgBox(Traduci("ID_MSGMD10020"), MsgBoxStyle.Critical)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps DBNull to ValoreDefault (empty unless given) and converts any other value with CStr.
    ''' </summary>
    Public Function NullToString(ByVal Valore As Object, Optional ByVal ValoreDefault As String = "") As String
        Return CStr(IIf(IsDBNull(Valore), ValoreDefault, Valore))
    End Function

    ''' <summary>
    ''' Deletes each device of the driver through DeleteDeviceRecursive, so tags and their controls
    ''' go first, then the driver row. Errors are swallowed. The statements run one by one without a
    ''' transaction, so a failure can leave part of the tree deleted.
    ''' </summary>
    Public Function DeleteDriverRecursive(ByVal DriverID As String) As Boolean
        Dim Risultato As Boolean
        Dim ds As New DataSet

        Try
            cDB.readQuery("select ID from Tbl_Devices where DriverID = '" & Replace(DriverID, "'", "''") & "'", ds)
            For Each row As DataRow In ds.Tables(0).Rows
                DeleteDeviceRecursive(CStr(row("ID")))
            Next
            cDB.execQuery("delete from Tbl_DriverDesc where ID = '" & Replace(DriverID, "'", "''") & "'")
        Catch ex As Exception
        End Try

        Return Risultato
    End Function

    ''' <summary>
    ''' Removes each tag of the device with DeleteTagRecursive, then the device row and its
    ''' Tbl_DevBlocks rows. DeleteTagRecursive reports its own failures in a message box and returns
    ''' False. That result is not checked here, so the device is still deleted.
    ''' </summary>
    Public Function DeleteDeviceRecursive(ByVal DeviceID As String) As Boolean
        Dim Risultato As Boolean
        Dim ds As New DataSet

        Try
            cDB.readQuery("select ID from Tbl_Tags where ID_Device = '" & Replace(DeviceID, "'", "''") & "'", ds)
            For Each row As DataRow In ds.Tables(0).Rows
                DeleteTagRecursive(CStr(row("ID")))
            Next
            cDB.execQuery("delete from Tbl_Devices where ID = '" & Replace(DeviceID, "'", "''") & "'")
            cDB.execQuery("delete from Tbl_DevBlocks where IDDevice = '" & Replace(DeviceID, "'", "''") & "'")
        Catch ex As Exception
        End Try

        Return Risultato
    End Function

    ''' <summary>
    ''' Deletes every control that references the tag, then the tag's scenario and scheduled-action
    ''' rows, and finally the tag itself. Tag matching ignores case.
    ''' </summary>
    Public Function DeleteTagRecursive(ByVal TagID As String) As Boolean
        Dim ds As New DataSet
        Dim Comandi As ArrayList
        Dim row As DataRow
        Dim Tags() As String
        Dim TagItem As String
        Dim Parti() As String
        Dim i As Integer
        Dim TagIDSql As String = Replace(TagID, "'", "''")

        Try
            Comandi = New ArrayList
            ' Reads every control and filters in code, since multi-tag controls keep their tags
            ' inside one composite Tag string.
            cDB.readQuery("select IDControllo, TipoControllo, Tag, MultiTag from tbl_ListaControlli left join tbl_tipicomando on tbl_ListaControlli.tipocontrollo=tbl_tipicomando.id", ds)

            For Each row In ds.Tables(0).Rows
                ' Rows with no MultiTag value are skipped, for example a TipoControllo with no
                ' matching row in the left join.
                If Not row("MultiTag").Equals(DBNull.Value) Then
                    Select Case row("MultiTag")
                        Case 0
                            If UCase(row("Tag")) = UCase(TagID) Then
                                Comandi.Add("delete from Tbl_ListaControlli where IDControllo = '" & row("IDControllo") & "'")
                            End If
                        ' The multi-tag format is role:tag pairs joined by ;. Example: deleting t2
                        ' matches Tag ON:T1;OFF:T2 on the second pair. A pair without exactly one
                        ' colon is ignored, and Exit For keeps a control from being queued twice.
                        Case Else
                            Tags = Split(CStr(row("Tag")), ";")
                            For Each TagItem In Tags
                                Parti = Split(TagItem, ":")
                                If Parti.Length = 2 AndAlso UCase(Parti(1)) = UCase(TagID) Then
                                    Comandi.Add("delete from Tbl_ListaControlli where IDControllo = '" & row("IDControllo") & "'")
                                    Exit For
                                End If
                            Next
                    End Select
                End If
            Next

            Comandi.Add("delete from Tbl_Scenari where IDTag = '" & TagIDSql & "'")
            Comandi.Add("delete from Tbl_ScheduledActions where IDTag = '" & TagIDSql & "'")

            ' Control deletes run before the tag row is removed. On an exception, statements that
            ' already ran stay applied, the error is shown and the method returns False.
            For i = 0 To Comandi.Count - 1
                cDB.execQuery(Comandi(i).ToString())
            Next

            cDB.execQuery("delete from Tbl_Tags where ID = '" & TagIDSql & "'")
        Catch ex As Exception
            MsgBox("Error in [DeleteTagRecursive]: " & ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Reports controls whose tag IDs are not in tbl_Tags, in one critical message naming the
    ''' control, environment and tag. Returns False only when a query throws; missing tags still
    ''' give True. Controls whose IDAmbiente has no Tbl_Menu row are left out by the join.
    ''' </summary>
    Public Function VerificaTagControlli() As Boolean
        Dim dsControlli As New DataSet
        Dim dsTags As New DataSet
        Dim Messaggio As String
        Dim ListaTag As ArrayList
        Dim row As DataRow
        Dim Tags() As String
        Dim TagItem As String
        Dim Parti() As String

        Try
            ListaTag = New ArrayList
            Messaggio = ""

            cDB.readQuery("select ID from tbl_Tags", dsTags)
            For Each row In dsTags.Tables(0).Rows
                ListaTag.Add(UCase(row("ID")))
            Next

            cDB.readQuery("select IDControllo, TipoControllo, Tag, c.Descrizione as DescContr, m.Descrizione as DescAmb from tbl_ListaControlli c, Tbl_Menu m where(c.IDAmbiente = m.IDAmbiente)", dsControlli)
            For Each row In dsControlli.Tables(0).Rows
                Select Case row("TipoControllo")
                    ' Single-tag types: the whole Tag value must be an existing ID, compared in
                    ' upper case.
                    Case 1, 2, 3, 4, 19, 23, 26, 27, 28
                        If ListaTag.IndexOf(UCase(row("Tag"))) < 0 Then
                            Messaggio = Messaggio & vbCrLf & Traduci("ID_MSGMD10009", CStr(row("DescContr")), CStr(row("DescAmb")), CStr(row("Tag")))
                        End If

                    ' Multi-tag types keep role:tag pairs separated by |. Example: R:T1|G:T9 with
                    ' no T9 in tbl_Tags adds one line naming T9. Pairs without exactly one colon
                    ' are not checked, and other types are not checked at all.
                    Case 6, 7, 8, 10, 22, 24, 29
                        Tags = Split(CStr(row("Tag")), "|")
                        For Each TagItem In Tags
                            Parti = Split(TagItem, ":")
                            If Parti.Length = 2 AndAlso ListaTag.IndexOf(UCase(Parti(1))) < 0 Then
                                Messaggio = Messaggio & vbCrLf & Traduci("ID_MSGMD10009", CStr(row("DescContr")), CStr(row("DescAmb")), Parti(1))
                            End If
                        Next
                End Select
            Next

            If Messaggio <> "" Then
                MsgBox(Traduci("ID_MSGMD10010", Messaggio), MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted SQL literal, so O'Neil becomes O''Neil.
    ''' Whitespace-only input returns "", while other input keeps its spaces. Nothing makes Trim
    ''' throw.
    ''' </summary>
    Public Function FormattaStringaSql(ByVal Param As String) As String
        If Param.Trim() = "" Then
            Return ""
        End If

        Dim s As String = Param
        s = Replace(s, "'", "''")
        Return s
    End Function

    ''' <summary>
    ''' In Visual Basic, Nothing compares equal to "", so both return def; whitespace-only strings
    ''' are returned unchanged.
    ''' </summary>
    Public Function DefaultSeVuoto(ByVal s As String, ByVal def As String) As String
        If s = "" Then
            Return def
        End If
        Return s
    End Function
#End Region

#Region "Validazione"
    Public Function IsIPAddress(ByVal Data As String) As Boolean
        If Trim(Data) = "" Then
            Return False
        End If

        Dim m As Match
        Dim re As New Regex("^((25[0-5]|2[0-4][0-9]|[01]?[0-9]?[0-9])\.){3}(25[0-5]|2[0-4][0-9]|[01]?[0-9]?[0-9])$")
        m = re.Match(Data)
        If m.Success Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Accepts only ASCII letters, digits and spaces. Blank input is rejected first, so a
    ''' spaces-only value fails, and accented letters such as è fail too.
    ''' </summary>
    Public Function IsAlphaNumeric(ByVal Data As String) As Boolean
        If Trim(Data) = "" Then
            Return False
        End If

        Dim m As Match
        Dim re As New Regex("^[a-zA-Z0-9 ]+$")
        m = re.Match(Data)
        If m.Success Then
            Return True
        End If
        Return False
    End Function

    Public Function IsUrl(ByVal Data As String) As Boolean
        If Trim(Data) = "" Then
            Return False
        End If

        Dim m As Match
        Dim re As New Regex("^((http|https|ftp|base)\:\/\/)")
        m = re.Match(Data)
        If m.Success Then
            Return True
        End If
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Debug helper that shows every table of a dataset in one message box. Each table starts with
    ''' its name, and each row appears as index: values, with every value followed by a comma and
    ''' space.
    ''' </summary>
    Public Sub MostraDataSet(ByVal ds As DataSet)
        Dim s As String = ""

        For i As Integer = 0 To ds.Tables.Count - 1
            Dim t As DataTable
            t = ds.Tables(i)
            s = s & "Table " & t.TableName.ToString()
            s &= vbCrLf
            For r As Integer = 0 To t.Rows.Count - 1
                Dim row As DataRow
                s = s & CStr(r) & ": "
                row = t.Rows(r)
                For c As Integer = 0 To t.Columns.Count - 1
                    s = s & row(c).ToString() & ", "
                Next
                s &= vbCrLf
            Next
            s &= vbCrLf
        Next

        MsgBox(s, MsgBoxStyle.Information)
    End Sub

#Region "Lingua"
    ''' <summary>
    ''' Returns "" for any ID, with the same Object return type as the single-argument Traduci.
    ''' </summary>
    Public Function TraduciVuoto(ByVal ID As String) As Object
        Dim s As String = ""
        Return s
    End Function

    ''' <summary>
    ''' Looks up the text through cLing. If that throws, for example because cLing is Nothing, it
    ''' returns "". An unknown language code makes Lingua show an error box and return the ID
    ''' itself.
    ''' </summary>
    Public Function Traduci(ByVal ID As String) As Object
        Dim s As String = ""
        Try
            s = cLing.Traduci(ID)
        Catch ex As Exception
        End Try
        Return s
    End Function

    ''' <summary>
    ''' Updates the module code; the parameter shadows the field, hence the Modulo. prefix. It also
    ''' switches the existing Lingua instance and saves the code as a string in user settings, so
    ''' Main restores it at the next start.
    ''' </summary>
    Public Sub ImpostaLingua(ByVal CodiceLingua As Integer)
        Modulo.CodiceLingua = CodiceLingua
        cLing.Codice = Modulo.CodiceLingua
        My.Settings.CodiceLingua = CStr(Modulo.CodiceLingua)
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Translates ID, then replaces %0, %1 and so on with the arguments in order. Example: text
    ''' Version %0, required %1 with args 1.2.3 and 1.3.0 gives Version 1.2.3, required 1.3.0.
    ''' Without cLing the text is "" and nothing is replaced. Calls with one or more extra string
    ''' arguments resolve to this overload.
    ''' </summary>
    Public Function Traduci(ByVal ID As String, ByVal ParamArray args() As String) As String
        Dim s As String = ""
        If cLing IsNot Nothing Then s = cLing.Traduci(ID)
        For i As Integer = 0 To args.Length - 1
            s = s.Replace("%" & CStr(i), args(i).ToString())
        Next
        Return s
    End Function
#End Region

#Region "Parametri"
    ''' <summary>
    ''' Looks up one value in Tbl_XParameters by PAR plus the two index keys, doubling quotes in
    ''' each. Exactly one matching row returns its VAL as a string, with DBNull giving ""; no row or
    ''' several rows give defval.
    ''' </summary>
    Public Function LeggiXParametro(ByVal par As String, ByVal ix1 As String, ByVal ix2 As String, ByVal defval As String) As String
        Dim ds As DataSet
        Dim sql As String

        sql = "SELECT VAL FROM Tbl_XParameters WHERE  PAR = '" & Replace(par, "'", "''") & "' AND Ix1 = '" & Replace(ix1, "'", "''") & "' AND Ix2 = '" & Replace(ix2, "'", "''") & "'"
        ds = New DataSet
        cDB.readQuery(sql, ds)
        If ds.Tables(0).Rows.Count = 1 Then
            Return ds.Tables(0).Rows(0)("VAL").ToString()
        End If
        Return defval
    End Function

    ''' <summary>
    ''' Same single-row rule on Tbl_Parameters keyed by PAR alone. VerificaLicenza uses it for
    ''' usemultilanguages.
    ''' </summary>
    Public Function LeggiParametro(ByVal par As String, ByVal defval As String) As String
        Dim ds As DataSet
        Dim sql As String = "SELECT VAL FROM Tbl_Parameters WHERE PAR = '" & Replace(par, "'", "''") & "'"

        ds = New DataSet
        cDB.readQuery(sql, ds)
        If ds.Tables(0).Rows.Count = 1 Then
            Return ds.Tables(0).Rows(0)("VAL").ToString()
        End If
        Return defval
    End Function
#End Region

    ''' <summary>
    ''' Treats any backslash as a sign of a Windows path: C:\data gives True, while /home/data and
    ''' C:/data give False.
    ''' </summary>
    Public Function SeemsWindowsPath(ByVal path As String) As Boolean
        If path.IndexOf("\") >= 0 Then
            Return True
        End If
        Return False
    End Function

#Region "Wait form"
    'backgound worker for wait form
    Public WaitSetDefaults As Boolean
    ''' <summary>
    ''' All three are Object. WaitAutoClose is used directly as a condition, and WaitStart stores a
    ''' Boolean in it.
    ''' </summary>
    Private WaitMessageIni, WaitMessageFin, WaitAutoClose As Object
    Public WaitCanceled As Boolean
    Public WaitOnError As Boolean
    Public WaitErrorMessage As String

    ''' <summary>
    ''' Handles the worker's completion; WaitStart attaches it. On success it either hides the form
    ''' or shows the final message with the OK button. After WaitError it shows the error text,
    ''' hides the loading image and shows OK.
    ''' </summary>
    Private Sub WaitRunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Not WaitOnError Then
            If WaitAutoClose Then
                WaitForm.Hide()
            Else
                WaitForm.labMessage.Text = WaitMessageFin
                WaitForm.btOk.Visible = True
            End If
        Else
            WaitForm.labMessage.Text = WaitErrorMessage
            WaitForm.imgLoading.Visible = False
            WaitForm.btOk.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Starts BackWorker with param and blocks the caller in the modal WaitForm until the form
    ''' closes. The completed handler is attached only while WaitSetDefaults is True, which
    ''' WorkerReset sets, so each new worker gets it once. The caller must attach DoWork itself. A
    ''' call made while the worker is busy does nothing.
    ''' </summary>
    Public Sub WaitStart(ByVal MsgIni As String, ByVal MsgFin As String, ByVal AutoClose As Boolean, Optional ByVal param As Object = Nothing)
        WaitAutoClose = AutoClose
        WaitMessageIni = MsgIni
        WaitMessageFin = MsgFin

        If WaitSetDefaults Then
            BackWorker.WorkerReportsProgress = True
            BackWorker.WorkerSupportsCancellation = True
            AddHandler BackWorker.RunWorkerCompleted, AddressOf WaitRunWorkerCompleted
            WaitSetDefaults = False
        End If
        If Not BackWorker.IsBusy Then
            ' The flags are cleared before RunWorkerAsync so that a previous cancel or error does
            ' not carry into this run.
            WaitCanceled = False
            WaitOnError = False
            WaitErrorMessage = ""
            BackWorker.RunWorkerAsync(param)
            WaitForm.labMessage.Text = WaitMessageIni
            WaitForm.imgLoading.Visible = True
            WaitForm.btOk.Visible = False
            WaitForm.ShowDialog()
        End If
    End Sub

    Public Sub WaitHide()
        WaitForm.Hide()
    End Sub

    ''' <summary>
    ''' Requests cancellation, which DoWork has to notice through CancellationPending, and hides the
    ''' form at once. The completed handler still runs later.
    ''' </summary>
    Public Sub WaitCancel()
        If BackWorker.IsBusy Then
            BackWorker.CancelAsync()
            WaitCanceled = True
            WaitHide()
        End If
    End Sub

    ''' <summary>
    ''' Only records the error; the message is shown when the worker completes. Ignored when no
    ''' worker is running.
    ''' </summary>
    Public Sub WaitError(ByVal ErrorMessage As String)
        If BackWorker.IsBusy Then
            WaitOnError = True
            WaitErrorMessage = ErrorMessage
        End If
    End Sub

    ''' <summary>
    ''' Creates a fresh worker and marks it for setup. Call it before WaitStart and before attaching
    ''' DoWork, since handlers on the old instance are not carried over.
    ''' </summary>
    Public Sub WorkerReset()
        WaitSetDefaults = True
        BackWorker = New BackgroundWorker
    End Sub

#End Region

    ''' <summary>
    ''' WebClient that keeps one cookie container across all of its requests and sends the previous
    ''' request's address as Referer, so cookies from one call are sent on later ones. Proxy use is
    ''' switched off for each HTTP request.
    ''' </summary>
    Public Class CookieAwareWebClient
        Inherits WebClient

        Private cc As CookieContainer
        Private lastPage As String

        Public Sub New()
            cc = New CookieContainer()
        End Sub

        ''' <summary>
        ''' Returns True only when SslPolicyErrors is None, so a certificate with any policy error
        ''' is rejected.
        ''' </summary>
        Public Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As SslPolicyErrors) As Boolean
            Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
        End Function

        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            ' The callback is set on the process-wide ServicePointManager at each request, so it
            ' applies to every HTTPS connection in the program, not just this client's.
            ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf AcceptAllCertifications)
            Dim request As Object = MyBase.GetWebRequest(address)
            If TypeOf request Is HttpWebRequest Then
                With DirectCast(request, HttpWebRequest)
                    .CookieContainer = cc
                    .Proxy = Nothing
                    If lastPage IsNot Nothing Then
                        .Referer = lastPage
                    End If
                End With
            End If
            ' Recorded after the request is built, so the next request sends this address as its
            ' Referer. Non-HTTP requests also update it.
            lastPage = address.ToString()
            Return DirectCast(request, WebRequest)
        End Function
    End Class

    ''' <summary>
    ''' Dispatches lookups to the English table (code 2) or the Italian table (code 1); any other
    ''' code shows an error box and returns the ID. Codice can change at run time, as ImpostaLingua
    ''' does.
    ''' </summary>
    Public Class Lingua
        Public Codice As Integer
        Private LinguaEng As LinguaInglese
        Private LinguaIta As LinguaItaliana

        Public Sub New(ByVal CodiceLingua As Integer)
            LinguaEng = New LinguaInglese()
            LinguaIta = New LinguaItaliana()
            Codice = CodiceLingua
        End Sub

        Public Function Traduci(ByVal ID As String) As String
            Select Case Codice
                Case 2
                    Return LinguaEng.Traduci(ID)
                Case 1
                    Return LinguaIta.Traduci(ID)
                Case Else
                    MsgBox("Errore in traduzione item [" & ID & "], codice lingua [" & CStr(Codice) & "] non valido", MsgBoxStyle.Critical)
                    Return ID
            End Select
        End Function

        Public Function Traduci(ByVal ID As String, ByVal ArrayParametri As String()) As String
            Select Case Codice
                Case 2
                    Return LinguaEng.Traduci(ID)
                Case 1
                    Return LinguaIta.Traduci(ID)
                Case Else
                    MsgBox("Errore in traduzione item [" & ID & "], codice lingua [" & CStr(Codice) & "] non valido", MsgBoxStyle.Critical)
                    Return ID
            End Select
        End Function
    End Class

End Module
