' Loads the parameter form: it sets control captions from message IDs through dd, applies the
' window style, then reads stored logo images, active-driver counts and a fixed set of named
' parameter rows from the database. Each parameter row is kept as a Parameters object in a form
' field and copied into its control. Edition settings, license flags and the ihw parameter then
' decide which logo options, skins, tabs and remote-mode controls are offered. FolderName turns
' each skin directory path into the name listed in the skin combo.
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Partial Public Class Parametri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps run in a fixed order. The MapLogoType branch in the parameter loop selects and removes
    ''' cmbMappeLogoType items by index, so the three logo items must be added first. The license
    ''' and ihw checks at the end read IHW, which is assigned inside that loop.
    ''' </summary>
    Private Sub Parametri_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        '-- Parte dichiarativa delle diciture
        LinguaLoad()

        labProjectName.Text = dd("ID_MSGMAF0098")
        TabPageProgetto.Text = dd("ID_MSGMAF0099")
        tabGestioneCarichi.Text = dd("ID_MSGPRT0002")

        GroupBox1.Text = dd("ID_MSGPRT0002")
        Label1.Text = dd("ID_MSGPRT0003")
        Label2.Text = dd("ID_MSGPRT0004")
        tabSkin.Text = dd("ID_MSGPRT0005")
        Label4.Text = dd("ID_MSGPRT0006")
        Label3.Text = dd("ID_MSGPRT0007")
        TabPage1.Text = dd("ID_MSGPRT0008")
        GroupBox3.Text = dd("ID_MSGPRT0009")
        Label6.Text = dd("ID_MSGPRT0010")

        CBVideo.Text = dd("ID_MSGPRT0011")
        GroupBox2.Text = dd("ID_MSGPRT0012")
        Label5.Text = dd("ID_MSGPRT0013")

        CBAudio.Text = dd("ID_MSGPRT0014")

        TabPage5.Text = dd("ID_MSGPRT0015")
        GroupBox7.Text = dd("ID_MSGPRT0015")
        Label13.Text = dd("ID_MSGPRT0016")

        TabPage2.Text = dd("ID_MSGPRT0017")
        GroupBox4.Text = dd("ID_MSGPRT0017")
        Label7.Text = dd("ID_MSGPRT0003")
        Label8.Text = dd("ID_MSGPRT0004")
        TabPage3.Text = dd("ID_MSGPRT0005")
        Label9.Text = dd("ID_MSGPRT0006")
        Label10.Text = dd("ID_MSGPRT0007")
        TabPage4.Text = dd("ID_MSGPRT0008")
        GroupBox5.Text = dd("ID_MSGPRT0009")
        Label11.Text = dd("ID_MSGPRT0013")
        CheckBox1.Text = dd("ID_MSGPRT0011")
        GroupBox6.Text = dd("ID_MSGPRT0012")
        Label12.Text = dd("ID_MSGPRT0013")
        CheckBox2.Text = dd("ID_MSGPRT0014")
        Me.Text = dd("ID_MSGPRT0018")

        ' Seven save-style buttons on different tabs share the one caption ID_MSGPRT0019.
        btnSave.Text = dd("ID_MSGPRT0019")
        btnSalvaInterfaccia.Text = dd("ID_MSGPRT0019")
        ButtonOK.Text = dd("ID_MSGPRT0019")
        btnSalvaLingua.Text = dd("ID_MSGPRT0019")

        Button1.Text = dd("ID_MSGPRT0019")
        Button2.Text = dd("ID_MSGPRT0019")
        Button3.Text = dd("ID_MSGPRT0019")

        lblMappeDimensioneIcone.Text = dd("ID_MSGPRT0021")
        lblMappeMeteoID.Text = dd("ID_MSGPRT0022")

        TabPage6.Text = dd("ID_MSGPRT0023")
        lblMappeLogo.Text = dd("ID_MSGPRT0024")
        labWarningDriverAudio.Text = dd("ID_MSGPRT0072")

        ' Clearing first leaves exactly three logo captions, at indexes 0, 1 and 2. These are the
        ' positions the MapLogoType handling below selects or removes by number.
        cmbMappeLogoType.Items.Clear()

        ' The TELTEBEX edition shows "MiA" in place of "GALTERO" in the logo option captions.
        If My.Settings.ConfType.ToUpper = "TELTEBEX" Then
            cmbMappeLogoType.Items.Add(dd("ID_MSGPRT0028").ToString.Replace("GALTERO", "MiA"))
            cmbMappeLogoType.Items.Add(dd("ID_MSGPRT0029").ToString.Replace("GALTERO", "MiA"))
            cmbMappeLogoType.Items.Add(dd("ID_MSGPRT0030").ToString.Replace("GALTERO", "MiA"))
        Else
            cmbMappeLogoType.Items.Add(dd("ID_MSGPRT0028"))
            cmbMappeLogoType.Items.Add(dd("ID_MSGPRT0029"))
            cmbMappeLogoType.Items.Add(dd("ID_MSGPRT0030"))
        End If


        lblMappeLogoPreview.Text = dd("ID_MSGPRT0031")
        lblMappeTestoForLogo.Text = dd("ID_MSGPRT0032")
        lblMappeTestoForLogoHelp.Text = dd("ID_MSGPRT0033")
        btMappeLogoFileOpen.Text = dd("ID_MSGPRT0034")

        lblMappeColor.Text = dd("ID_MSGPRT0035")

        TabTemplate.Text = dd("ID_MSGPRT0053")
        gbTemplateImpExp.Text = dd("ID_MSGPRT0054")
        lblTemplateTipo.Text = dd("ID_MSGPRT0055")
        btnTemplateImport.Text = dd("ID_MSGPRT0056")
        btnTemplateExport.Text = dd("ID_MSGPRT0057")
        cmbTemplateTipo.Items.Add(dd("ID_MSGPRT0058"))
        cmbTemplateTipo.Items.Add(dd("ID_TIPCMD80"))

        ' The window color goes to the form and to each tab page present at this point. This runs
        ' before the license checks remove pages, so pages removed later are colored as well.
        Me.BackColor = stile.WindowBackColor
        Dim tp As TabPage
        For Each tp In TabControl.TabPages
            tp.BackColor = stile.WindowBackColor
        Next
        gbTemplateImpExp.BackColor = stile.WindowBackColor

        'font griglia da palette
        Me.Font = FontDefault
        '-- Sezione generale

        btCaricaLogoII.Text = dd("ID_MSGPRT0034")
        labHelperLogoII.Text = dd("ID_MSGPRT0036")
        lblDLMasterAddress.Text = dd("ID_MSGPRT0037")
        lblDLEventSendInterval.Text = dd("ID_MSGPRT0038")
        lblDLAlarmSendinterval.Text = dd("ID_MSGPRT0039")
        btnDLSsave.Text = dd("ID_MSGPRT0040")
        lblDLCollectorMode.Text = dd("ID_MSGPRT0046")
        lblDLModoRemoto.Text = dd("ID_MSGPRT0047")
        gbDLRemoteModeParameters.Text = dd("ID_MSGPRT0048")
        lblDLHistoricKeepData.Text = dd("ID_MSGPRT0049")
        cbEnableMultiLanguag.Text = dd("ID_MSGPRT0073")
        ' The checkbox shows only when the setting is exactly the string "1" and is hidden for any
        ' other value. Its Checked state is still loaded from the usemultilanguages row below.
        If My.Settings.EnableMultiLanguage = "1" Then
            cbEnableMultiLanguag.Visible = True
        Else
            cbEnableMultiLanguag.Visible = False
        End If

        '-- Caricamento opzioni generali
        txtProjectName.Text = CaricaNomeProgetto()

        '------ Carica Immagine ChII
        Dim dsFI As New DataSet

        ' The fixed logo group is shown only when this setting equals 1. Each 'ImgLogo' row with a
        ' non-null Immagine is decoded into imgLogoII. A failure shows a message box and the loop
        ' continues, so a bad image does not stop the form from loading.
        If My.Settings.EnableChIILogoGALTERO = 1 Then
            grpLogoGaltero.Visible = True
            Dim CmdString As String
            CmdString = "SELECT * FROM Tbl_FixedImages WHERE ID='ImgLogo' "
            dsFI = New DataSet
            cu.readQuery(CmdString, dsFI)
            For Each drFI As DataRow In dsFI.Tables(0).Rows 'configdb se un giorno saranno piu' di una...
                If Not drFI("Immagine") Is DBNull.Value Then
                    Try
                        Byte2Image(imgLogoII.Image, CType(drFI("Immagine"), Byte()))
                    Catch ex As Exception
                        MessageBox.Show("Cannot load image logo file. Error: " & ex.Message)
                    Finally
                    End Try
                End If
            Next

        Else
            grpLogoGaltero.Visible = False
        End If
        '---------------------------------


        Dim CmdStringM As String
        ' The map logo is read the same way from the 'MapImgLogo' row into imgMapLogo, with no
        ' edition setting gating it.
        CmdStringM = "SELECT * FROM Tbl_FixedImages WHERE ID='MapImgLogo' "
        dsFI = New DataSet
        cu.readQuery(CmdStringM, dsFI)
        For Each drFI As DataRow In dsFI.Tables(0).Rows 'configdb se un giorno saranno piu' di una...
            If Not drFI("Immagine") Is DBNull.Value Then
                Try
                    Byte2Image(imgMapLogo.Image, CType(drFI("Immagine"), Byte()))
                Catch ex As Exception
                    MessageBox.Show("Cannot load image logo file. Error: " & ex.Message)
                Finally
                End Try
            End If
        Next
        '---------------------------------


        'Verifica presenza driver audio
        Dim lDriverAudio As Integer = 0
        ' COUNT(*) returns a single row, so the loop leaves lDriverAudio holding that count. A
        ' count of 0 shows labWarningDriverAudio; a count of 2 hides it.
        Dim cmdStr2 As Object = "select count(*) CONTEGGIO from TBL_DRIVERDESC where DRIVERTYPE=6 AND NOTACTIVE=0 "
        Dim ds2 As Object = New DataSet
        cu.readQuery(CStr(cmdStr2), ds2)
        For Each dr2 As DataRow In ds2.Tables(0).Rows
            lDriverAudio = Convert.ToInt32(dr2("CONTEGGIO"))
        Next
        If lDriverAudio <= 0 Then
            labWarningDriverAudio.Visible = True
        Else
            labWarningDriverAudio.Visible = False
        End If


        Dim CmdStr As String
        ' Only these parameter names are fetched. A name with no row leaves its field untouched
        ' and its control at its designer value.
        CmdStr = "SELECT * FROM TBL_PARAMETERS WHERE PAR in ('CaricoTag','CaricoLimite','Mp3Attivo','StreamingAttivo', 'Mp3Path', 'StreamingPath','Lang','MapIconSize','MapMeteoID','MapLogoType','MapLogoFor','MapBkgColor','LoggerMasterAddress','LoggerEventSendInterval','LoggerAlarmSendInterval','LoggerMode','LoggerHistoricKeepData','ihw','usemultilanguages')"
        Dim ds As New DataSet
        Dim EnableMultiLanguageParamExists = False
        cu.readQuery(CmdStr, ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            ' Each row becomes a new Parameters object. It is stored in the field matching its
            ' name and shown in its control, so field and control start from the same value.
            Dim par As New Parameters
            par.LeggiDaRiga(dr)

            Select Case par.Parametro
                Case "CaricoTag"
                    CaricoTag = par
                    cmbCaricoTag.SelectedValue = par.Valore
                Case "CaricoLimite"
                    CaricoLimite = par
                    txtCaricoLimite.Text = par.Valore
                Case "Mp3Attivo"
                    MMAudio = par
                    ' A value above zero checks the box, so "1" checks it and "0" leaves it
                    ' unchecked.
                    CBAudio.Checked = IIf(par.Valore > 0, True, False)
                Case "StreamingAttivo"
                    MMVideo = par
                    CBVideo.Checked = IIf(par.Valore > 0, True, False)
                Case "Mp3Path"
                    Mp3Path = par
                    txtMp3Path.Text = par.Valore
                Case "StreamingPath"
                    StreamingPath = par
                    txtStreamingPath.Text = par.Valore
                Case "Lang"
                    Try
                        Lingua = par
                        ' CInt throws on non-numeric text. The catch keeps Lingua assigned but
                        ' leaves cmbLingua's selection as it was.
                        cmbLingua.SelectedValue = CInt(par.Valore)
                    Catch ex As Exception
                        ' Nothing to do
                    End Try
                Case "MapIconSize"
                    MapIconSize = par
                    cmbMappeDimIcone.Text = par.Valore
                Case "MapMeteoID"
                    MapMeteoID = par
                    txtMappeMeteoID.Text = par.Valore
                Case "MapLogoType"
                    MapLogoType = par
                    ' Worked cases by setting. With "-1" the group is hidden and no index is
                    ' chosen. With "1" all three items stay, so "2" selects index 1 and "3"
                    ' selects index 2. With any other setting item 2 is removed, so "2" and "3"
                    ' both select index 1. Any other stored value selects index 0.
                    If My.Settings.EnableSetNoLogoGALTERO = "-1" Then
                        grpLogoMappe.Visible = False
                    Else
                        If My.Settings.EnableSetNoLogoGALTERO <> "1" Then 'il logo e' disabilitato
                            cmbMappeLogoType.Items.RemoveAt(2)
                        End If
                        Select Case MapLogoType.Valore
                            Case "2"
                                cmbMappeLogoType.SelectedIndex = 1
                            Case "3" 'Galtero --> Mia  , mia--> Galtero quindi lo DISABILITO finche' non riesco a riabilitarlo con MiA
                                If My.Settings.EnableSetNoLogoGALTERO <> "1" Then 'il logo e' disabilitato
                                    cmbMappeLogoType.SelectedIndex = 1
                                Else
                                    cmbMappeLogoType.SelectedIndex = 2
                                End If
                            Case Else
                                cmbMappeLogoType.SelectedIndex = 0
                        End Select
                    End If
                Case "MapLogoFor"
                    MapLogoFor = par
                    txtMappeLogoScrittaFor.Text = MapLogoFor.Valore
                Case "MapBkgColor"
                    MapBkgColor = par
                    txtMappeColor.Text = MapBkgColor.Valore
                    ' FromHtml accepts HTML color text such as "#FFFFFF" or a color name, so
                    ' "#FFFFFF" gives the map logo preview a white background.
                    imgMapLogo.BackColor = Drawing.ColorTranslator.FromHtml(txtMappeColor.Text)
                Case "LoggerMasterAddress"
                    LoggerMasterAddress = par
                    txtDLMasterAddress.Text = LoggerMasterAddress.Valore
                Case "LoggerEventSendInterval"
                    LoggerEventSendInterval = par
                    txtDLEventSendInterval.Text = LoggerEventSendInterval.Valore
                Case "LoggerAlarmSendInterval"
                    LoggeralarmSendInterval = par
                    txtDLAlarmSendinterval.Text = LoggeralarmSendInterval.Valore
                Case "LoggerMode"
                    LoggerMode = par
                    ' Only "R" (either case) turns on remote mode and enables its parameter group.
                    ' Any other value, including empty, means local mode with the group disabled.
                    Select Case LoggerMode.Valore.ToUpper
                        Case "R" ' Remote
                            chkDLModoRemoto.Checked = True
                            gbDLRemoteModeParameters.Enabled = True
                        Case Else ' Local
                            chkDLModoRemoto.Checked = False
                            chkDLModoRemoto.Checked = False
                            gbDLRemoteModeParameters.Enabled = False
                    End Select
                Case "LoggerHistoricKeepData"
                    LoggerHistoricKeepData = par
                    txtDLHistoricKeepData.Text = LoggerHistoricKeepData.Valore
                Case "ihw"
                    IHW = par
                Case "usemultilanguages"
                    'To assure backcompatibilty
                    EnableMultiLanguageParamExists = True
                    EnableMultiLanguage = par
                    cbEnableMultiLanguag.Checked = IIf(par.Valore > 0, True, False)

            End Select

        Next

        ' When the database has no usemultilanguages row, a Parameters object with value "0" is
        ' built instead. EnableMultiLanguage therefore holds a disabled setting after loading
        ' rather than staying unset.
        If Not EnableMultiLanguageParamExists Then
            EnableMultiLanguage = New Parameters()
            EnableMultiLanguage.Valore = "0"
            EnableMultiLanguage.Parametro = "usemultilanguages"
        End If

        'combobox SKIN
        Dim s() As String = IO.Directory.GetDirectories(Application.StartupPath & "/skin")

        ' BELBEDEX and TELTEBEX editions list only their own skin folder. Every other edition lists
        ' all folders except those two. Names are compared case-insensitively.
        If Not IsNothing(s) Then
            For i As Integer = 0 To s.GetLength(0) - 1
                If My.Settings.ConfType.ToUpper = "BELBEDEX" Then
                    If FolderName(s(i)).ToUpper = "BELBEDEX" Then
                        cmbSkin.Items.Add(FolderName(s(i)))
                    End If
                ElseIf My.Settings.ConfType.ToUpper = "TELTEBEX" Then
                    If FolderName(s(i)).ToUpper = "TELTEBEX" Then
                        cmbSkin.Items.Add(FolderName(s(i)))
                    End If
                Else
                    If Not FolderName(s(i)).ToUpper = "BELBEDEX" And Not FolderName(s(i)).ToUpper = "TELTEBEX" Then
                        cmbSkin.Items.Add(FolderName(s(i)))
                    End If
                End If
            Next
        End If

        ' The skin is not among the names fetched by the parameter query above. The combo text
        ' comes from a Parameters object constructed with the name "Skin".
        Skin = New Parameters("Skin")
        cmbSkin.Text = Skin.Valore

        ' Unlicensed tabs are removed from TabControl.TabPages rather than hidden. A flag other
        ' than 1 drops TabPage6 or TabPage7 from the control.
        If LicUseMapWeb <> 1 Then TabControl.TabPages.Remove(TabPage6) 'tab modalita' evoluta
        If LicUseDataLogger <> 1 Then TabControl.TabPages.Remove(TabPage7)
        ' When IHW is Nothing this block is skipped entirely, so labStatoMaster keeps its designer
        ' text and the remote-mode checkbox keeps what LoggerMode set.
        If Not IHW Is Nothing Then
            ' For ihw "2", remote mode keeps the state loaded from LoggerMode. Without the
            ' data-logger license it is instead forced off and locked.
            If IHW.Valore = "2" Then
                labStatoMaster.Text = dd("ID_MSGPRT0071")
                If LicUseDataLogger <> 1 Then
                    chkDLModoRemoto.Checked = False
                    chkDLModoRemoto.Enabled = False
                End If
            Else
                ' Any other ihw value forces remote mode off and locks it. The label then reports
                ' whether an active driver of type 39 exists: a count above 0 gives ID_MSGPRT0070
                ' and a count of 0 gives ID_MSGPRT0069.
                chkDLModoRemoto.Checked = False
                chkDLModoRemoto.Enabled = False
                Dim CmdStrMaster As String
                CmdStrMaster = "SELECT COUNT(*) CONTEGGIO FROM TBL_DRIVERDESC WHERE DRIVERTYPE=39 AND NOTACTIVE=0 "
                Dim MYds As New DataSet
                cu.readQuery(CmdStrMaster, MYds)
                Dim MYAMM As Integer = 0
                For Each rMYDR As DataRow In MYds.Tables(0).Rows
                    MYAMM = Convert.ToInt32(rMYDR("CONTEGGIO"))
                Next
                If MYAMM > 0 Then
                    labStatoMaster.Text = dd("ID_MSGPRT0070")
                Else
                    labStatoMaster.Text = dd("ID_MSGPRT0069")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the text after the last DirectorySeparatorChar by reversing the path, keeping
    ''' everything before the first separator, and reversing back. For example, "C:\App\skin\Blue"
    ''' reverses to "eulB\niks\ppA\:C"; Mid keeps "eulB", and reversing gives "Blue".
    ''' </summary>
    Private Function FolderName(ByVal Stringa As String) As String
        Stringa = StrReverse(Stringa)
        Stringa = Mid(Stringa, 1, InStr(Stringa, IO.Path.DirectorySeparatorChar, CompareMethod.Text) - 1)
        Return StrReverse(Stringa)
    End Function

End Class
