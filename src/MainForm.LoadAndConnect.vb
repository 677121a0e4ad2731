' Sets up the main MDI window when it loads and connects it to the configuration database, then
' enables the menus to match the connection and the licence. Main_Load applies the style, starts
' from the disconnected state through Disconnetti, checks the licence file and translates the
' menus. Connetti takes its connection values from a dialog, while WorkerConnettiEx connects to a
' given URI on a BackgroundWorker thread and posts its UI updates back with BeginInvoke. Both
' paths set the shared cu, IsConnected and FlagConnected, check the database version and the
' licence, and apply the skin. They then load the project name and platform and call
' ImpostaTitoloForm and SetExtraGlobalSettings.
Imports System.IO
Imports System.ComponentModel
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security

Imports OmniconDBE

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the menus and status-bar buttons into the connected state: Connect off, Disconnect on,
    ''' Settings off. Any exception is swallowed, so a failure part way through keeps whatever
    ''' changes were already made. WorkerConnettiEx posts it through a DelegateAbilitaMenu, so it
    ''' runs on the UI thread.
    ''' </summary>
    Private Sub AbilitaMenuEx()
        Try
            Dim svg As String

            ' Every top-level menu is switched on first; the lines below then adjust single items
            ' according to settings and licence.
            For i As Integer = 0 To MenuStrip.Items.Count - 1
                MenuStrip.Items(i).Enabled = True
            Next
            NewToolStripMenuItem.Enabled = True
            OpenToolStripMenuItem.Enabled = True
            SaveToolStripMenuItem.Enabled = True
            ImpostazioniToolStripMenuItem.Enabled = False
            DisconnettiToolStripMenuItem.Enabled = True
            ' The actions menu is shown only when the ActionLog setting equals 1; otherwise its
            ' state is left as it was.
            If My.Settings.ActionLog = 1 Then
                AzioniToolStripMenuItem.Enabled = True
                AzioniToolStripMenuItem.Visible = True
            End If
            ' The configurator path may contain the %ProgramFiles% token, which is replaced with
            ' the local Program Files folder before the existence check, e.g.
            ' '%ProgramFiles%\Tool\cfg.exe' becomes the full path under that folder. The tool menu
            ' appears only if that file exists.
            Dim fileBusCfg = My.Settings.EchoBusConfigurator.Replace("%ProgramFiles%", My.Computer.FileSystem.SpecialDirectories.ProgramFiles)
            If File.Exists(fileBusCfg) Then
                OptionToolConfECHOBUSToolStripMenuItem.Enabled = True
                OptionToolConfECHOBUSToolStripMenuItem.Visible = True
            End If
            sbConnect.Enabled = False
            sbDisconnect.Enabled = True
            ' Abilita statusbar del documento corrente
            sbDrivers.Enabled = True
            sbDevices.Enabled = True
            sbTags.Enabled = True
            sbRooms.Enabled = True
            sbMaps.Enabled = True
            sbParameters.Enabled = True
            InformazioniLicenzaToolStripMenuItem.Enabled = True

            ' A blank DBHost means an offline local database, so Options stays disabled; svg is
            ' used only for this test.
            svg = My.Settings.DBHost
            If svg.Trim = "" Then
                svg = "OFFLINE"
                OptionsToolStripMenuItem.Enabled = False
            Else
                OptionsToolStripMenuItem.Enabled = True
            End If
            SetEnableMyGalteRoMenu(False)
            ' These items are checked after SetEnableMyGalteRoMenu, so with no galteRo licence they end
            ' up disabled.
            If G.LicUseScript = 0 Then
                ScriptEditorToolStripMenuItem.Enabled = False
                VariabiliInterneToolStripMenuItem.Enabled = False
            End If
            ' Without the users licence feature, the users menu is both hidden and disabled.
            If G.LicUseUsers = 0 Then
                ToolStripMenuUsers.Visible = False
                ToolStripMenuUsers.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets only New, Settings and Disconnect; every other menu item keeps its current state.
    ''' </summary>
    Private Sub AbilitaMenuSoloNew()
        NewToolStripMenuItem.Enabled = True
        ImpostazioniToolStripMenuItem.Enabled = False
        DisconnettiToolStripMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Certificate validation callback in the shape RemoteCertificateValidationCallback expects: it
    ''' accepts a server certificate only when the SSL policy reported no errors, so a name mismatch
    ''' or a chain problem rejects the connection.
    ''' </summary>
    Public Function AcceptAllCertifications(ByVal sender As Object, ByVal certification As X509Certificate, ByVal chain As X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Terminates each running process with the given name, which Process.GetProcessesByName
    ''' expects without the .exe extension. Native error 2 (process already gone) and 5 (access
    ''' denied) are ignored silently; any other Win32Exception is shown and the loop goes on to the
    ''' next process.
    ''' </summary>
    Private Sub KillExistingProcess(ProcessName As String)
        Dim processlist() As Process = Process.GetProcessesByName(ProcessName)
        For Each p As Process In processlist
            Try
                p.Kill()
            Catch ex As Win32Exception
                Select Case ex.NativeErrorCode
                    Case 2 ' "Non è possibile trovare il processo o adesso è terminato
                    Case 5 ' "Accesso negato
                    Case Else
                        MsgBox(ex.Message, MsgBoxStyle.Information)
                End Select
            End Try
        Next
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' When Disconnetti returns False, the close is cancelled and the window stays open.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim r As Boolean

        r = Disconnetti()
        If r = False Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the shared stile colours to the menus and the status strip. The MDI background has
    ''' to be set on the MdiClient control itself, because the form's BackColor does not show
    ''' through the MDI client area.
    ''' </summary>
    Private Sub Main_Load_ImpostaStile()
        stile.ImpostaGradiendMenu(stripMenu)
        stile.ImpostaGradiendMenu(StatusStrip1)
        MenuStrip.BackColor = stile.MenuBkgColor
        stile.ImpostaColoreSfondoMenu(MenuStrip, True, Nothing)
        Me.BackColor = stile.MdiBackColor
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is MdiClient Then
                CType(ctrl, MdiClient).BackColor = Me.BackColor
            End If
        Next
    End Sub

    ''' <summary>
    ''' Order matters: style, Disconnetti to start disconnected, product name from ConfType, licence
    ''' check, then menu visibility, translation and the language check marks. Uncheck_Menu runs
    ''' before a language item is checked, so only one language shows as checked.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Main_Load_ImpostaStile()
        Disconnetti()
        ' ConfType sets the product name in ConfBTN, and one value also hides stripMenu; for any
        ' other value ConfBTN keeps the value it already had.
        If My.Settings.ConfType.ToUpper = "BELBEDEX" Then
            ConfBTN = "IPerWiz"
        ElseIf My.Settings.ConfType.ToUpper = "TELTEBEX" Then
            ConfBTN = "MiA Editor"
            stripMenu.Visible = False
        Else
            Me.Text = ConfBTN
        End If
        Me.Text = ConfBTN & " - " & dd("ID_MSGMAF0024")
        Dim r As String
        ' A non-empty result is an error message: it is shown, and End stops the whole application
        ' before the rest of the load runs.
        r = VerificaLicenza(My.Application.Info.DirectoryPath & "\DBELicense.lic", False)
        If r <> "" Then
            MsgBox(r)
            End
        End If
        SetByAppType()
        TraduciForm()
        Uncheck_Menu()
        ' CodiceLingua 1 to 6 selects Italian, English, French, Spanish, Romanian or Portuguese;
        ' any other code leaves every language unchecked and warns the user.
        Select Case CodiceLingua
            Case 1
                ItalianoToolStripMenuItem.Checked = True
            Case 2
                EnglishToolStripMenuItem.Checked = True
            Case 3
                FranceseToolStripMenuItem.Checked = True
            Case 4
                SpagnoloToolStripMenuItem.Checked = True
            Case 5
                RumenoToolStripMenuItem.Checked = True
            Case 6
                PortogheseToolStripMenuItem.Checked = True
            Case Else
                MsgBox("Codice lingua attiva non riconosciuto", MsgBoxStyle.Critical)
        End Select
    End Sub

    ''' <summary>
    ''' One ConfType value hides point import and the second import item, and every other value
    ''' shows them; the map editor is visible in both branches.
    ''' </summary>
    Private Sub SetByAppType()
        If My.Settings.ConfType.ToUpper = "TELTEBEX" Then
            PuntiImportaToolStripMenu.Visible = False
            MapEditorToolStripMenuItem.Visible = True
            InimToolStripMenuItem.Visible = False
        Else
            PuntiImportaToolStripMenu.Visible = True
            MapEditorToolStripMenuItem.Visible = True
            InimToolStripMenuItem.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Sets every menu, toolbar and status text through the dd lookup by message ID, so it can run
    ''' again after a language change. With no connection (cu Nothing) the title shows the
    ''' disconnected text; otherwise ImpostaTitoloForm builds it from the host and the project.
    ''' </summary>
    Private Sub TraduciForm()
        MenuStrip.Text = dd("ID_MSGMAF0031")
        FileMenu.Text = dd("ID_MSGMAF0032")
        NewToolStripMenuItem.Text = dd("ID_MSGMAF0033")
        OpenToolStripMenuItem.Text = dd("ID_MSGMAF0039")
        SaveToolStripMenuItem.Text = dd("ID_MSGMAF0038")
        ImpostazioniToolStripMenuItem.Text = dd("ID_MSGMAF0040")
        DisconnettiToolStripMenuItem.Text = dd("ID_MSGMAF0041")
        ExitToolStripMenuItem.Text = dd("ID_MSGMAF0042")

        ConfiguraToolStripMenuItem.Text = dd("ID_MSGMAF0043")
        DriverToolStripMenuItem.Text = dd("ID_MSGMAF0044")
        PLCToolStripMenuItem.Text = dd("ID_MSGMAF0045")
        PuntiToolStripMenuItem.Text = dd("ID_MSGMAF0046")
        AmbientiToolStripMenuItem.Text = dd("ID_MSGMAF0047")
        ScenariToolStripMenuItem.Text = dd("ID_MSGMAF0048")
        ScriptEditorToolStripMenuItem.Text = dd("ID_MSGMAF0049")
        VariabiliInterneToolStripMenuItem.Text = dd("ID_MSGMAF0050")

        ToolStripMenuUsers.Text = dd("ID_MSGMAF0114")
        ParametriToolStripMenuItem.Text = dd("ID_MSGMAF0051")
        EditMenu.Text = dd("ID_MSGMAF0052")
        UndoToolStripMenuItem.Text = dd("ID_MSGMAF0053")
        RedoToolStripMenuItem.Text = dd("ID_MSGMAF0054")
        CutToolStripMenuItem.Text = dd("ID_MSGMAF0055")
        CopyToolStripMenuItem.Text = dd("ID_MSGMAF0056")
        PasteToolStripMenuItem.Text = dd("ID_MSGMAF0057")
        SelectAllToolStripMenuItem.Text = dd("ID_MSGMAF0058")
        ViewMenu.Text = dd("ID_MSGMAF0059")
        ToolBarToolStripMenuItem.Text = dd("ID_MSGMAF0060")
        StatusBarToolStripMenuItem.Text = dd("ID_MSGMAF0061")
        ToolsMenu.Text = dd("ID_MSGMAF0062")
        OptionsToolStripMenuItem.Text = dd("ID_MSGMAF0063")
        ViewInBrowserToolStripMenuItem.Text = dd("ID_MSGMAF0112")
        SelectBrowserToolStripMenuItem.Text = dd("ID_MSGMAF0113")
        WindowsMenu.Text = dd("ID_MSGMAF0064")
        NewWindowToolStripMenuItem.Text = dd("ID_MSGMAF0065")
        CascadeToolStripMenuItem.Text = dd("ID_MSGMAF0066")
        TileVerticalToolStripMenuItem.Text = dd("ID_MSGMAF0067")
        TileHorizontalToolStripMenuItem.Text = dd("ID_MSGMAF0068")
        CloseAllToolStripMenuItem.Text = dd("ID_MSGMAF0069")
        ArrangeIconsToolStripMenuItem.Text = dd("ID_MSGMAF0070")
        HelpMenu.Text = dd("ID_MSGMAF0071")
        ContentsToolStripMenuItem.Text = dd("ID_MSGMAF0072")
        IndexToolStripMenuItem.Text = dd("ID_MSGMAF0073")
        SearchToolStripMenuItem.Text = dd("ID_MSGMAF0074")
        AboutToolStripMenuItem.Text = dd("ID_MSGMAF0075")
        ToolStrip.Text = dd("ID_MSGMAF0076")
        NewToolStripButton.Text = dd("ID_MSGMAF0077")
        OpenToolStripButton.Text = dd("ID_MSGMAF0078")
        SaveToolStripButton.Text = dd("ID_MSGMAF0079")
        PrintToolStripButton.Text = dd("ID_MSGMAF0080")
        PrintPreviewToolStripButton.Text = dd("ID_MSGMAF0081")
        StatusStrip.Text = dd("ID_MSGMAF0082")
        ToolStripStatusLabel.Text = dd("ID_MSGMAF0083")
        StatusStrip1.Text = dd("ID_MSGMAF0084")
        If cu Is Nothing Then
            Me.Text = ConfBTN & " - " & dd("ID_MSGMAF0024")
            ToolStripStatusLabel1.Text = dd("ID_MSGMAF0024")
        Else
            ImpostaTitoloForm()
        End If
        LinguaToolStripMenuItem.Text = dd("ID_MSGMAF0086")
        GalteroMapToolStripMenuItem.Text = dd("ID_MSGMAF0092")
        MapEditorToolStripMenuItem.Text = dd("ID_MSGMAF0093")

        OptionToolConfECHOBUSToolStripMenuItem.Text = dd("ID_MSGMAF0097")
        PuntiImportaToolStripMenu.Text = dd("ID_MSGIMPE019")
        DaBusIPerBusToolStripMenuItem.Text = dd("ID_MSGIMPE020")
        InimToolStripMenuItem.Text = dd("ID_MSGIMPE021")
        AzioniToolStripMenuItem.Text = dd("ID_MSGMAF0102")
        DestinatariSMSToolStripMenuItem.Text = dd("ID_MSGMAF0103")
        AzioniToolStripMenuItem1.Text = dd("ID_MSGMAF0104")
        RegoleToolStripMenuItem.Text = dd("ID_MSGMAF0105")
        ParametriToolStripMenuItem1.Text = dd("ID_MSGMAF0106")
        InformazioniLicenzaToolStripMenuItem.Text = dd("ID_MSGMAF0107")

        ' The bus menu caption is fixed text rather than a dd lookup and depends only on ConfType.
        If My.Settings.ConfType.ToUpper = "MELVELIX" Then
            THEBusToolStripMenuItem.Text = "MELVELIX Bus"
        Else
            THEBusToolStripMenuItem.Text = "THE Bus"
        End If

    End Sub

    ''' <summary>
    ''' Interactive connection: fills the Impostazioni dialog with the stored host, database, user
    ''' and password, using built-in defaults when a setting is missing. It connects only if the
    ''' user confirms with OK; otherwise cu and the flags are left untouched.
    ''' </summary>
    Private Sub Connetti(Optional ByVal dburi As String = "")
        ImpostazioniCorrenti = New Impostazioni()
        ImpostazioniCorrenti.ConnHost = My.Settings.DBHost
        Dim dbhost As String
        Dim dbname As String
        Dim dbuser As String
        Dim dbpwd As String
        Dim dbtype As Integer
        Dim svi As String
        Dim svs As String
        Dim modP As Parameters

        ' My.Settings(name) throws when the named setting does not exist, so each Try supplies a
        ' default and the dialog always opens with values filled in.
        Try
            ImpostazioniCorrenti.ConnDB = My.Settings("DBName").ToString
        Catch ex As Exception
            ImpostazioniCorrenti.ConnDB = "DOMO"
        End Try
        Try
            ImpostazioniCorrenti.ConnUser = My.Settings("userDB").ToString
        Catch ex As Exception
            ImpostazioniCorrenti.ConnUser = "DOMOUSR"
        End Try
        Try
            ImpostazioniCorrenti.ConnPwd = My.Settings("passDB").ToString
        Catch ex As Exception
            ImpostazioniCorrenti.ConnPwd = "<DB_PASSWORD>"
        End Try

        dbuser = ""
        dbpwd = ""
        If ImpostazioniCorrenti.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                dbhost = ImpostazioniCorrenti.ConnHost
                dbname = ImpostazioniCorrenti.ConnDB
                dbuser = ImpostazioniCorrenti.ConnUser
                dbpwd = ImpostazioniCorrenti.ConnPwd
                dbtype = ImpostazioniCorrenti.DBType
                ' A blank host selects a local database file: the name becomes DOMO.FDB in the
                ' application folder. UCase of an empty string is empty, so this test is the same
                ' as comparing dbhost itself with empty.
                If UCase(dbhost) = "" Then dbname = My.Application.Info.DirectoryPath & "\DOMO.FDB"
                ' When dburi is given, the dialog values are not used to connect; the URI alone is
                ' passed, with an empty user and password.
                If dburi = "" Then
                    cu = New DBEngine(dbhost, dbname, dbuser, dbpwd, dbtype, False)
                Else
                    cu = New DBEngine(dburi, "", "")
                End If
            Catch ex As Exception
                ' A failed connection shows the error and returns before any flag or setting
                ' changes.
                MsgBox(dd("ID_MSGMAF0007", ex.Message))
                Exit Sub
            End Try
            IsConnected = True
            FlagConnected = True
            ' The host is stored only after a successful connection and is written to disk by
            ' My.Settings.Save below.
            My.Settings.DBHost = dbhost
            svi = ""
            svs = ""
            svi = VerificaVersioneDB()
            svs = VerificaLicenza(My.Application.Info.DirectoryPath & "\DBELicense.lic", True)
            ' An galteRo licence message is only shown and the menus are still enabled. Only a
            ' DBELicense error closes the connection and leaves.
            If svi <> "" Then
                MsgBox(svi)
                modP = New Parameters("Skin")
                TellSkin(modP.Valore)
                AbilitaMenu(True)
            Else
                If svs <> "" Then
                    MsgBox(svs)
                    cu.CloseConnection()
                    cu = Nothing
                    Exit Sub
                Else
                    modP = New Parameters("Skin")
                    TellSkin(modP.Valore)
                    AbilitaMenu(True)
                End If
            End If
            ' These steps run after either successful branch, because the licence-failure branch
            ' has already returned. Platforma reads the ihw parameter with a default of 0 and
            ' casts it to Platform.
            NomeProgetto = CaricaNomeProgetto()
            Platforma = CType(CInt(LeggiParametro("ihw", CStr(0))), Platform)
            ' Save writes DBHost to disk; Reload then re-reads the stored settings, so later reads
            ' see the saved values.
            My.Settings.Save()
            My.Settings.Reload()
            ImpostaTitoloForm()
            SetExtraGlobalSettings()
        End If
    End Sub

    ''' <summary>
    ''' DoWork handler for a remote connection. e.Argument must be an Object array with the database
    ''' URI at index 0 and the remote host name at index 1. It runs off the UI thread, so menu and
    ''' title changes go through BeginInvoke, while cu and the flags are set directly from the
    ''' worker thread.
    ''' </summary>
    Public Sub WorkerConnettiEx(sender As Object, e As DoWorkEventArgs)
        Dim infoC As String
        Dim r As String
        Dim dburi As String
        Dim RemoteHost As String

        Dim args() As Object = CType(e.Argument, Object())
        dburi = CStr(args(0))
        RemoteHost = CStr(args(1))

        Try
            cu = New DBEngine(dburi, "", "")
        Catch ex As Exception
            ' On failure WaitError reports the problem and the handler ends without changing any
            ' flag.
            WaitError("Cannot connect to remote host " & RemoteHost & ", please verify connection")
            Exit Sub
        End Try
        IsConnected = True
        FlagConnected = True
        ' A set RemoteConnection makes ImpostaTitoloForm show this host instead of the stored
        ' DBHost.
        RemoteConnection = RemoteHost
        infoC = ""
        r = ""
        infoC = VerificaVersioneDB()
        r = VerificaLicenza(My.Application.Info.DirectoryPath & "\DBELicense.lic", True)
        ' Same decision as in Connetti: a version message still enables the menus, while a licence
        ' message closes the connection and stops. The version path posts AbilitaMenu(True), and
        ' the licence-ok path posts AbilitaMenuEx.
        If infoC <> "" Then
            MsgBox(infoC)
            Dim modP As New Parameters("Skin")
            TellSkin(modP.Valore)
            BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub() AbilitaMenu(True)))
        Else
            If r <> "" Then
                MsgBox(r)
                cu.CloseConnection()
                Exit Sub
            Else
                Dim modP As New Parameters("Skin")
                TellSkin(modP.Valore)
                Dim d1 As New DelegateAbilitaMenu(AddressOf AbilitaMenuEx)
                BeginInvoke(d1)
            End If
        End If
        NomeProgetto = CaricaNomeProgetto()
        Platforma = CType(CInt(LeggiParametro("ihw", CStr(0))), Platform)
        ' The title update and schema probes are posted after the menu delegate, so the UI thread
        ' runs them in that order.
        Dim d2 As New DelegateImpostaTitoloForm(AddressOf ImpostaTitoloForm)
        BeginInvoke(d2)
        Dim d3 As New DelegateSetExtraGlobalSettings(AddressOf SetExtraGlobalSettings)
        BeginInvoke(d3)
    End Sub

    ''' <summary>
    ''' Checks the connected database's schema for three optional columns and sets global flags that
    ''' the rest of the program reads. Each check first resets its flag to False and swallows its
    ''' own errors, so a failed query and a missing column both leave the flag False, and one
    ''' failing check does not stop the others.
    ''' </summary>
    Public Sub SetExtraGlobalSettings()
        'METTO A CONOSCENZA DELL'ENGINE SE I TAG DI QUESTO DB SUPPORTANO I 3 PARAMETRI EXTRA
        Try
            TagHasExtraParams = False
            Dim dsa As New DataSet
            ' The system catalog query returns one row when TBL_TAGS has a PARAM01 column and no
            ' rows otherwise; readQuery fills Tables(0) with that result.
            cu.readQuery("select rf.RDB$FIELD_NAME from RDB$RELATION_FIELDS rf where rf.RDB$RELATION_NAME = 'TBL_TAGS' and rf.RDB$FIELD_NAME = 'PARAM01'", dsa)
            If dsa.Tables(0).Rows.Count > 0 Then
                TagHasExtraParams = True
            End If
        Catch ex As Exception
        End Try
        'METTO A CONOSCENZA DELL'ENGINE SE GLI AMBIENTI DI QUESTO DB SUPPORTANO LE 3 TIPOLOGIE DI MAPPA
        Try
            MapTypeExists = False
            Dim dsa As New DataSet
            ' The same kind of check for MAPTYPE in TBL_MAPPEAMBIENTI.
            cu.readQuery("select rf.RDB$FIELD_NAME from RDB$RELATION_FIELDS rf where rf.RDB$RELATION_NAME = 'TBL_MAPPEAMBIENTI' and rf.RDB$FIELD_NAME = 'MAPTYPE'", dsa)
            If dsa.Tables(0).Rows.Count > 0 Then
                MapTypeExists = True
            End If
        Catch ex As Exception
        End Try
        'METTO A CONOSCENZA DELL'ENGINE SE LE NUOVE FUNZIONALITA ALLARMISTICHE SONO PRESENTI NEL DBMS DI DESTINAZIONE
        Try
            IsAlarmReady = False
            Dim dsa As New DataSet
            ' The same kind of check for DESCRIPTION in TBL_EVENTRULES.
            cu.readQuery("SELECT rf.RDB$FIELD_NAME FROM RDB$RELATION_FIELDS rf where rf.RDB$RELATION_NAME = 'TBL_EVENTRULES' and rf.RDB$FIELD_NAME = 'DESCRIPTION'", dsa)
            If dsa.Tables(0).Rows.Count > 0 Then
                IsAlarmReady = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the title 'product - host - project', e.g. ConfBTN 'Editor', host 'srv1' and project
    ''' 'Plant' give 'Editor - srv1 - Plant'. A set RemoteConnection replaces the stored host, and a
    ''' blank host shows OFFLINE. The first status item shows the same host and project through
    ''' message ID_MSGMAF0008.
    ''' </summary>
    Public Sub ImpostaTitoloForm()
        Dim projName As String
        Dim host As String
        projName = CaricaNomeProgetto()
        host = My.Settings.DBHost
        If RemoteConnection <> "" Then host = RemoteConnection
        If host.Trim = "" Then host = "OFFLINE"
        Me.Text = ConfBTN & " - " & host & " - " & projName
        StatusStrip1.Items(0).Text = dd("ID_MSGMAF0008", host, projName)
    End Sub

End Class
