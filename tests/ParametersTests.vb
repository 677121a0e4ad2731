Imports System.Reflection
Imports FarPoint.Win.Spread

''' <summary>
''' Parameters, script editor, internal variables, users and notifications: each form is
''' opened as MainForm opens it, driven through its buttons, and checked on the database.
''' </summary>
<Collection("db")>
Public Class ParametersTests

    ''' <summary>
    ''' Shows the form without blocking and pumps the message queue once, so its Load handler and
    ''' any pending layout have run before the caller touches its controls. The same instance comes
    ''' back with its own type, so callers keep typed access to the form's fields.
    ''' </summary>
    Private Shared Function Apri(Of T As Form)(ByVal f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Reads a non-public instance field by its exact name through reflection. When no such field
    ''' exists, GetField returns Nothing and the GetValue call throws instead of returning a value.
    ''' </summary>
    Private Shared Function Campo(ByVal o As Object, ByVal nome As String) As Object
        Return o.GetType().GetField(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>Clicks the toolbar button with that Tag, as the mouse would (only if enabled).</summary>
    Private Shared Sub Premi(ByVal tb As ToolBar, ByVal tag As String)
        ' Every button is visited, so if two buttons share the tag, both are clicked in toolbar
        ' order.
        For Each b As ToolBarButton In tb.Buttons
            ' A disabled button is skipped without any error, so a test relying on it sees the
            ' form's own enabling rules. CStr of a missing Tag gives Nothing, which VB string
            ' equality treats as an empty string, so untagged buttons never match a non-empty tag.
            If CStr(b.Tag) = tag AndAlso b.Enabled Then
                ' OnButtonClick is protected, so it is invoked by reflection. It raises the
                ' toolbar's ButtonClick event with that button, which is the same path a real
                ' click takes through the form's handler.
                GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(b)})
            End If
        Next
        ' Lets messages posted by the click handler (focus changes, refreshes, deferred work) run
        ' before the test reads the form or the database.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row of the query as a string, or Nothing when the
    ''' query yields no rows. An assertion on a missing row therefore fails on Nothing rather than
    ''' throwing on Rows(0).
    ''' </summary>
    Private Shared Function Valore(ByVal sql As String) As String
        Dim t As DataTable = Leggi(sql)
        If t.Rows.Count = 0 Then Return Nothing
        ' The cell goes through NullToString, so tests compare plain strings, e.g. COUNT(*)
        ' results are compared as "0" or "1".
        Return NullToString(t.Rows(0)(0))
    End Function

    Private Shared Function Parametro(ByVal par As String) As String
        ' The name is placed between quotes in the query text, so callers pass only fixed
        ' parameter names without apostrophes.
        Return Valore("SELECT VAL FROM TBL_PARAMETERS WHERE PAR = '" & par & "'")
    End Function

#Region "Parametri"
    ''' <summary>The parameters of an empty project (src/db/data.sql) and two skin folders.</summary>
    Private Shared Sub PreparaParametri(Optional ByVal ihw As String = "1")
        ' Fixed images are cleared together with parameters, so the logo tests later find exactly
        ' the image row the form wrote.
        Svuota("TBL_PARAMETERS", "TBL_FIXEDIMAGES")
        ' Each entry is "name=value"; an entry ending in '=' such as "CaricoTag=" seeds an empty
        ' value. The ihw argument lets the data-logger tests seed "2" instead of the default "1".
        For Each p As String In {"ProjectName=Nuovo progetto", "Skin=Blu", "ihw=" & ihw, "Lang=1", "usemultilanguages=0", "CaricoTag=",
                                 "CaricoLimite=0", "Mp3Attivo=0", "StreamingAttivo=0", "Mp3Path=", "StreamingPath=", "MapIconSize=32",
                                 "MapMeteoID=", "MapLogoType=1", "MapLogoFor=", "MapBkgColor=#FFFFFF", "LoggerMasterAddress=",
                                 "LoggerEventSendInterval=", "LoggerAlarmSendInterval=", "LoggerMode=", "LoggerHistoricKeepData=365"}
            ' Split("="c)(0) is the name and (1) the value, so a value must not itself contain
            ' '='; "#FFFFFF" and every other seeded value here satisfy this.
            Esegui("INSERT INTO TBL_PARAMETERS (PAR, VAL) VALUES ('" & p.Split("="c)(0) & "', '" & p.Split("="c)(1) & "')")
        Next
        For Each s As String In {"Blu", "Rosso"}
            ' CreateDirectory builds the intermediate skin and name folders too and does nothing
            ' when they already exist, so repeated runs reuse them. The skin test expects "Blu"
            ' among the combo's skins, taken from these folders.
            IO.Directory.CreateDirectory(IO.Path.Combine(Application.StartupPath, "skin", s, "thumbs"))
        Next
    End Sub

    ''' <summary>Opens Configure > Parameters on the tab of the job.</summary>
    Private Shared Function ApriParametri(ByVal scheda As String) As Parametri
        ' The form is opened exactly as in normal use, so its Load handler decides which tab pages
        ' exist before one is selected.
        Dim f = Apri(New Parametri)
        ' TabPages(scheda) looks the page up by its control Name, e.g. "tabGestioneCarichi", not
        ' by its caption.
        f.TabControl.SelectedTab = f.TabControl.TabPages(scheda)
        ' Lets the tab change events finish, so the page's controls are filled before the test
        ' writes to them.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Saving the project page must both store the new name and retitle the main window in the same
    ''' step.
    ''' </summary>
    <Fact>
    Public Sub Parametri_RinominaProgetto_AggiornaIlTitolo()
        ' Starts from the seeded parameters, where ProjectName is "Nuovo progetto".
        PreparaParametri()
        Dim titolo As String = Nothing
        SuFinestra(Sub()
                       Dim f = ApriParametri("TabPageProgetto")
                       f.txtProjectName.Text = "Casa al mare"
                       f.btTabProgect.PerformClick()
                       ' The title is read inside the window run through the default My.Forms
                       ' instance, which is the main form instance the save is checked against.
                       titolo = ZenleLin.My.MyProject.Forms.MainForm.Text
                   End Sub)
        Assert.Empty(Messaggi)
        Assert.Equal("Casa al mare", Parametro("ProjectName"))
        ' Only the suffix is checked: the title is expected to end with " - " followed by the
        ' project name, whatever precedes it.
        Assert.EndsWith(" - Casa al mare", titolo)
    End Sub

    ''' <summary>
    ''' The load-management combo must offer only analog tags and store the chosen tag and limit.
    ''' </summary>
    <Fact>
    Public Sub Parametri_GestioneCarichi_SoloTagAnalogici()
        PreparaParametri()
        Svuota("TBL_TAGS")
        ' Of the two tags, POT is of type AI and LUCE of type DO, so a combo filtered to analog
        ' tags lists just one entry, which is what voci must equal.
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE) VALUES ('POT', 'Potenza', 'AI')")
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE) VALUES ('LUCE', 'Luce', 'DO')")
        Dim voci As Integer
        SuFinestra(Sub()
                       Dim f = ApriParametri("tabGestioneCarichi")
                       voci = f.cmbCaricoTag.Items.Count
                       ' SelectedValue selects by the combo's value member, so the tag is chosen
                       ' by its ID rather than by its description.
                       f.cmbCaricoTag.SelectedValue = "POT"
                       f.txtCaricoLimite.Text = "3000"
                       f.btnSave.PerformClick()
                   End Sub)
        Assert.Equal(1, voci)
        Assert.Equal("POT", Parametro("CaricoTag"))
        Assert.Equal("3000", Parametro("CaricoLimite"))
    End Sub

    ''' <summary>
    ''' A limit that is not a number must be refused without writing anything and without closing
    ''' the form.
    ''' </summary>
    <Fact>
    Public Sub Parametri_GestioneCarichi_LimiteNonNumericoNonSalva()
        PreparaParametri()
        Dim aperta As Boolean
        SuFinestra(Sub()
                       Dim f = ApriParametri("tabGestioneCarichi")
                       f.txtCaricoLimite.Text = "tanto"
                       f.btnSave.PerformClick()
                       ' Visible is read inside the window run, before it ends, to show that the
                       ' save did not close the form.
                       aperta = f.Visible
                   End Sub)
        ' Exactly one message must appear, and CaricoLimite keeps its seeded "0".
        Assert.Equal(dd("ID_MSGPRT0001"), Messaggi.Single())
        Assert.Equal("0", Parametro("CaricoLimite"))
        Assert.True(aperta)
    End Sub

    ''' <summary>
    ''' The skin tab must list the skin folders, show thumbnails for a skin, and store both the
    ''' chosen skin and the customer logo.
    ''' </summary>
    <Fact>
    Public Sub Parametri_SkinELogoCliente()
        PreparaParametri()
        ' Settings are held As Object so Item is reached by late binding; the flag is set to "1"
        ' so the customer-logo control takes part in the save.
        Dim impostazioni As Object = ZenleLin.My.MySettings.Default
        impostazioni.Item("EnableChIILogoGALTERO") = "1"
        Try
            Dim skins As New List(Of String)
            ' The skin shipped with the program, in the folder where the form looks (the test host's).
            Dim thumbs = IO.Path.Combine(Application.StartupPath, "skin", "Default", "thumbs")
            ' The copy overwrites existing files (True), so running the test again does not fail
            ' on thumbnails copied by an earlier run.
            IO.Directory.CreateDirectory(thumbs)
            For Each file In IO.Directory.GetFiles(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "skin", "Default", "thumbs"))
                IO.File.Copy(file, IO.Path.Combine(thumbs, IO.Path.GetFileName(file)), True)
            Next
            SuFinestra(Sub()
                           Dim f = ApriParametri("tabSkin")
                           skins.AddRange(f.cmbSkin.Items.Cast(Of String))
                           f.cmbSkin.SelectedItem = "Default"
                           ' Checked inside the window: selecting the skin that has thumbnails
                           ' must fill the thumbnail list at once.
                           Assert.NotEmpty(f.lvThumb.Items)
                           f.cmbSkin.SelectedItem = "Rosso"
                           ' A blank 100 by 30 bitmap is enough, since the test later reads back
                           ' only the stored image's width.
                           f.imgLogoII.Image = New Bitmap(100, 30)
                           f.btnSalvaInterfaccia.PerformClick()
                       End Sub)
            Assert.Empty(Messaggi)
            Assert.Contains("Blu", skins)
            Assert.Equal("Rosso", Parametro("Skin"))
            Dim logo = Leggi("SELECT IMMAGINE FROM TBL_FIXEDIMAGES WHERE ID = 'ImgLogo'")
            ' The IMMAGINE column holds encoded image bytes: decoding them with Image.FromStream
            ' and getting width 100 proves the bitmap itself was saved, not a path or a
            ' placeholder.
            Assert.Equal(100, Image.FromStream(New IO.MemoryStream(CType(logo.Rows(0)(0), Byte()))).Width)
        Finally
            ' Put back to "0" in Finally, so a failing assertion still does not leave the logo
            ' flag on for later tests.
            impostazioni.Item("EnableChIILogoGALTERO") = "0"
        End Try
    End Sub

    ''' <summary>
    ''' On the multimedia page only audio is enabled, yet both paths must be stored, and streaming
    ''' must stay "0".
    ''' </summary>
    <Fact>
    Public Sub Parametri_Multimedia()
        PreparaParametri()
        SuFinestra(Sub()
                       Dim f = ApriParametri("TabPage1")
                       f.CBAudio.Checked = True
                       f.txtMp3Path.Text = "/musica"
                       f.txtStreamingPath.Text = "/video"
                       f.ButtonOK.PerformClick()
                   End Sub)
        Assert.Equal("1", Parametro("Mp3Attivo"))
        Assert.Equal("0", Parametro("StreamingAttivo"))
        Assert.Equal("/musica", Parametro("Mp3Path"))
        Assert.Equal("/video", Parametro("StreamingPath"))
    End Sub

    ''' <summary>
    ''' Language and multilanguage flag are saved, and reopening the page must show the stored
    ''' language and keep it on a second save.
    ''' </summary>
    <Fact>
    Public Sub Parametri_LinguaEMultilingua()
        PreparaParametri()
        SuFinestra(Sub()
                       Dim f = ApriParametri("TabPage5")
                       ' SelectedValue 2 chooses the language by its value member; the reopened
                       ' form showing "English" ties value 2 to that entry.
                       f.cmbLingua.SelectedValue = 2
                       f.cbEnableMultiLanguag.Checked = True
                       f.btnSalvaLingua.PerformClick()
                       ' Reopened, the stored language is shown and OK keeps it.
                       f = ApriParametri("TabPage5")
                       Assert.Equal("English", f.cmbLingua.Text)
                       f.btnSalvaLingua.PerformClick()
                   End Sub)
        Assert.Equal("2", Parametro("Lang"))
        Assert.Equal("1", Parametro("usemultilanguages"))
    End Sub

    ''' <summary>
    ''' The maps page stores icon size, weather ID, logo type, background colour and the logo image
    ''' in one save.
    ''' </summary>
    <Fact>
    Public Sub Parametri_Mappe_ConLogoNelDatabase()
        PreparaParametri()
        ' The maps page is present only with this licence flag set (see the test without licence),
        ' so it is raised here and reset in Finally.
        LicUseMapWeb = 1
        Try
            SuFinestra(Sub()
                           Dim f = ApriParametri("TabPage6")
                           f.cmbMappeDimIcone.SelectedItem = "48"
                           f.txtMappeMeteoID.Text = "718345"
                           ' Logo type is stored as index plus one: SelectedIndex 1 is expected
                           ' back as MapLogoType "2".
                           f.cmbMappeLogoType.SelectedIndex = 1
                           f.imgMapLogo.Image = New Bitmap(200, 40)
                           f.txtMappeColor.Text = "#FF0000"
                           ' Button5 is the save button of the maps page; its stored values are
                           ' checked after the window closes and the licence is reset.
                           f.Button5.PerformClick()
                       End Sub)
        Finally
            LicUseMapWeb = 0
        End Try
        Assert.Empty(Messaggi)
        Assert.Equal("48", Parametro("MapIconSize"))
        Assert.Equal("718345", Parametro("MapMeteoID"))
        Assert.Equal("2", Parametro("MapLogoType"))
        Assert.Equal("#FF0000", Parametro("MapBkgColor"))
        Dim logo = Leggi("SELECT IMMAGINE FROM TBL_FIXEDIMAGES WHERE ID = 'MapImgLogo'")
        ' Width 200 after decoding shows that the map logo bitmap was written under its own image
        ' ID.
        Assert.Equal(200, Image.FromStream(New IO.MemoryStream(CType(logo.Rows(0)(0), Byte()))).Width)
    End Sub

    ''' <summary>
    ''' Without the map and data-logger licences, the form must drop those two tab pages while
    ''' keeping the project page.
    ''' </summary>
    <Fact>
    Public Sub Parametri_SenzaLicenza_NienteMappeNeDataLogger()
        PreparaParametri()
        LicUseMapWeb = 0
        LicUseDataLogger = 0
        Dim schede As New List(Of String)
        SuFinestra(Sub()
                       ' Opened directly rather than through ApriParametri, since this test
                       ' selects no page and only lists the pages' Names.
                       Dim f = Apri(New Parametri)
                       schede.AddRange(f.TabControl.TabPages.Cast(Of TabPage).Select(Function(t) t.Name))
                   End Sub)
        Assert.Contains("TabPageProgetto", schede)
        Assert.DoesNotContain("TabPage6", schede)
        Assert.DoesNotContain("TabPage7", schede)
    End Sub

    ''' <summary>
    ''' The remote data-logger settings are stored with mode "R", and an empty keep-days box leaves
    ''' LoggerHistoricKeepData at 365.
    ''' </summary>
    <Fact>
    Public Sub Parametri_DataLoggerRemoto()
        ' The data-logger tests seed ihw as "2" instead of the default "1".
        PreparaParametri("2")
        LicUseDataLogger = 1
        Try
            SuFinestra(Sub()
                           Dim f = ApriParametri("TabPage7")
                           f.chkDLModoRemoto.Checked = True
                           f.txtDLMasterAddress.Text = "192.168.1.10"
                           f.txtDLEventSendInterval.Text = "30"
                           f.txtDLAlarmSendinterval.Text = "5"
                           ' The keep-days box is cleared on purpose; the stored value must still
                           ' read "365" afterwards.
                           f.txtDLHistoricKeepData.Text = ""
                           f.btnDLSsave.PerformClick()
                       End Sub)
        Finally
            LicUseDataLogger = 0
        End Try
        Assert.Empty(Messaggi)
        Assert.Equal("R", Parametro("LoggerMode"))
        Assert.Equal("192.168.1.10", Parametro("LoggerMasterAddress"))
        Assert.Equal("30", Parametro("LoggerEventSendInterval"))
        Assert.Equal("5", Parametro("LoggerAlarmSendInterval"))
        Assert.Equal("365", Parametro("LoggerHistoricKeepData"))
    End Sub

    ''' <summary>
    ''' A decimal send interval such as "2.5" must be refused with one message, and nothing of the
    ''' page must be stored.
    ''' </summary>
    <Fact>
    Public Sub Parametri_DataLogger_IntervalloDecimaleNonSalva()
        PreparaParametri("2")
        LicUseDataLogger = 1
        Try
            SuFinestra(Sub()
                           Dim f = ApriParametri("TabPage7")
                           f.chkDLModoRemoto.Checked = True
                           f.txtDLMasterAddress.Text = "192.168.1.10"
                           f.txtDLEventSendInterval.Text = "2.5"
                           f.btnDLSsave.PerformClick()
                       End Sub)
        Finally
            LicUseDataLogger = 0
        End Try
        Assert.Equal(dd("ID_MSGPRT0043"), Messaggi.Single())
        ' LoggerMode was seeded empty, so still reading "" shows that the save stopped before
        ' writing the mode.
        Assert.Equal("", Parametro("LoggerMode"))
    End Sub
    ''' <summary>Answers the file dialog (Mono's) with that file, as a user typing its name.</summary>
    Private Shared Function ScegliFile(ByVal percorso As String) As Func(Of Form, DialogResult)
        ' The returned handler is given the open dialog form and works on its own controls, so no
        ' real file picker is shown.
        Return Function(d As Form) As DialogResult
                   ' The file name box is found as the first combo box whose style lets the user
                   ' type; First throws if the dialog has none.
                   d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = percorso
                   ' The confirming button is found by its caption, "Save" or "Open", so the same
                   ' handler serves both export and import.
                   d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
                   ' OK is returned as the dialog's result, as if the user had confirmed the typed
                   ' name.
                   Return DialogResult.OK
               End Function
    End Function

    ''' <summary>
    ''' Exporting writes only the template type chosen in the combo, one line per row, to a file
    ''' named from the dialog.
    ''' </summary>
    <Fact>
    Public Sub Parametri_EsportaModelloTermostato()
        PreparaParametri()
        Svuota("TBL_XPARAMETERS")
        ' The value "18;20" contains the field separator itself, so the expected line shows how
        ' the export puts it after the other fields without quoting.
        Esegui("INSERT INTO TBL_XPARAMETERS (PAR, IX1, IX2, VAL) VALUES ('TEMPLATETERMOSTATO', 'Notte', '', '18;20')")
        ' A row of another template type that must not appear in the exported file.
        Esegui("INSERT INTO TBL_XPARAMETERS (PAR, IX1, IX2, VAL) VALUES ('TEMPLATEPAGINAGENERICA', 'P1', '', 'x')")
        ' Now.Ticks keeps the file name new on each run; it is given without an extension because
        ' the export adds ".csv".
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "h7modello" & Now.Ticks)
        SuFinestra(Sub()
                       Dim f = ApriParametri("TabTemplate")
                       f.cmbTemplateTipo.SelectedIndex = 0
                       f.btnTemplateExport.PerformClick()
                   End Sub, dialoghi:=ScegliFile(file))
        Assert.Equal(dd("ID_MSGPRT0062"), Messaggi.Single())
        ' Each line is PAR;IX1;VAL with the empty IX2 left out, e.g.
        ' "TEMPLATETERMOSTATO;Notte;18;20", and the generic page template is absent.
        Assert.Equal({"TEMPLATETERMOSTATO;Notte;18;20"}, IO.File.ReadAllLines(file & ".csv"))
    End Sub

    ''' <summary>
    ''' Importing a template file must overwrite an existing template when the user confirms, and
    ''' add the new ones.
    ''' </summary>
    <Fact>
    Public Sub Parametri_ImportaModelli_SovrascriveSeConfermato()
        PreparaParametri()
        Svuota("TBL_XPARAMETERS")
        ' The existing row that the imported line with the same PAR and IX1 must replace.
        Esegui("INSERT INTO TBL_XPARAMETERS (PAR, IX1, IX2, VAL) VALUES ('TEMPLATETERMOSTATO', 'Notte', '', 'vecchio')")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "h7import" & Now.Ticks & ".csv")
        ' The second field is IX1 and the rest of the line is VAL, so "18;20" is read back whole.
        ' "l'uno" carries an apostrophe to check it survives import and storage.
        IO.File.WriteAllLines(file, {"TEMPLATETERMOSTATO;Notte;18;20", "TEMPLATEPAGINAGENERICA;P1;l'uno"})
        SuFinestra(Sub()
                       Dim f = ApriParametri("TabTemplate")
                       f.btnTemplateImport.PerformClick()
                   End Sub, DialogResult.Yes, dialoghi:=ScegliFile(file))
        ' Two messages in order: the question about overwriting, then the one that ends the
        ' import.
        Assert.Equal({dd("ID_MSGPRT0065"), dd("ID_MSGPRT0068")}, Messaggi)
        Assert.Equal("18;20", Valore("SELECT VAL FROM TBL_XPARAMETERS WHERE PAR = 'TEMPLATETERMOSTATO' AND IX1 = 'Notte'"))
        Assert.Equal("l'uno", Valore("SELECT VAL FROM TBL_XPARAMETERS WHERE PAR = 'TEMPLATEPAGINAGENERICA' AND IX1 = 'P1'"))
    End Sub
#End Region

#Region "ScriptEditor"
    ''' <summary>
    ''' Seeds a script row. modo defaults to 2, which the editor shows with the run box unchecked,
    ''' while a checked box is saved as 1. codice and nome go between quotes in the SQL text, so
    ''' they must contain no apostrophe.
    ''' </summary>
    Private Shared Sub Script(ByVal id As Integer, ByVal nome As String, ByVal codice As String, Optional ByVal modo As Integer = 2)
        Esegui("INSERT INTO TBL_SCRIPTS (IDSCRIPT, SCRIPTDESCRIPTION, SCRIPTCODE, MODOESECUZIONE) VALUES (" & id & ", '" & nome & "', '" & codice & "', " & modo & ")")
    End Sub

    ''' <summary>
    ''' A new script must be saved with its name, code and run mode, and only one row must exist
    ''' afterwards.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_NuovoScriptSalvato()
        Svuota("TBL_SCRIPTS")
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       Premi(f.ToolBar, "NUOVO")
                       f.cmbScript.Text = "Luci sera"
                       ' Script code typed in the editor may contain apostrophes, since it is
                       ' stored through the form and read back unchanged.
                       f.Scintilla.Text = "if ora > 20 then accendi('L1') end"
                       f.chkEsegui.Checked = True
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal(dd("ID_MSGSCE0007"), Messaggi.Single())
        Dim r = Leggi("SELECT * FROM TBL_SCRIPTS").Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("Luci sera", r(0)("SCRIPTDESCRIPTION"))
        Assert.Equal("if ora > 20 then accendi('L1') end", r(0)("SCRIPTCODE"))
        ' The checked run box is stored as MODOESECUZIONE 1.
        Assert.Equal(1, CInt(r(0)("MODOESECUZIONE")))
    End Sub

    ''' <summary>
    ''' A new script with a name already in use must be refused, and the existing script must stay
    ''' as it was.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_NomeGiaUsatoRifiutato()
        Svuota("TBL_SCRIPTS")
        Script(1, "Allarme", "a()")
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       Premi(f.ToolBar, "NUOVO")
                       f.cmbScript.Text = "Allarme"
                       f.Scintilla.Text = "b()"
                       Premi(f.ToolBar, "SALVA")
                       ' Cancel drops the refused new script; the first message is the
                       ' duplicate-name refusal.
                       Premi(f.ToolBar, "ANNULLA")
                   End Sub)
        Assert.Equal(dd("ID_MSGSCE0008"), Messaggi(0))
        Assert.Equal("a()", Valore("SELECT SCRIPTCODE FROM TBL_SCRIPTS"))
        ' Still exactly one row, holding the original code "a()".
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM TBL_SCRIPTS"))
    End Sub

    ''' <summary>
    ''' Choosing the second script from the combo must load its code and run mode, and saving must
    ''' update only that script.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_SceltaEModificaDelSecondo()
        Svuota("TBL_SCRIPTS")
        Script(1, "Alba", "alba()", 1)
        Script(2, "Tramonto", "tramonto()")
        Dim mostrato As String = Nothing
        Dim esegui As Boolean = True
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       ' Index 1 is the second script, Tramonto, since the two were seeded with
                       ' ids 1 and 2.
                       f.cmbScript.SelectedIndex = 1
                       mostrato = f.Scintilla.Text
                       ' The script seeded with mode 2 must show the run box unchecked, so esegui
                       ' starts as True to make the check meaningful.
                       esegui = f.chkEsegui.Checked
                       f.Scintilla.Text = "tramonto(30)"
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal("tramonto()", mostrato)
        Assert.False(esegui)
        Assert.Equal(dd("ID_MSGSCE0009"), Messaggi.Single())
        Assert.Equal("tramonto(30)", Valore("SELECT SCRIPTCODE FROM TBL_SCRIPTS WHERE IDSCRIPT = 2"))
        ' The first script still holds "alba()", so the update was limited to IDSCRIPT 2.
        Assert.Equal("alba()", Valore("SELECT SCRIPTCODE FROM TBL_SCRIPTS WHERE IDSCRIPT = 1"))
    End Sub

    ''' <summary>
    ''' Deleting a script must also unlink it from every tag that ran it, by setting the tag's
    ''' script to -1.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_EliminaScollegaITag()
        Svuota("TBL_TAGS", "TBL_SCRIPTS")
        Script(4, "Pompa", "p()")
        ' Tag V1 points at script 4, the only script, which is the one the editor shows on
        ' opening.
        Esegui("INSERT INTO TBL_TAGS (ID, TYPE, SCRIPTTOEXECUTE) VALUES ('V1', 'DI', 4)")
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       Premi(f.ToolBar, "ELIMINA")
                   End Sub, DialogResult.Yes)
        ' The confirmation question comes first and the completion message second; Yes answers the
        ' question.
        Assert.Equal({dd("ID_MSGSCE0001"), dd("ID_MSGSCE0003")}, Messaggi)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_SCRIPTS"))
        Assert.Equal("-1", Valore("SELECT SCRIPTTOEXECUTE FROM TBL_TAGS WHERE ID = 'V1'"))
    End Sub

    ''' <summary>
    ''' With unsaved edits, deleting must remove only the selected script and write none of the
    ''' edits into the others.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_EliminaConModificheNonToccaGliAltri()
        Svuota("TBL_TAGS", "TBL_SCRIPTS")
        Script(1, "Alba", "alba()")
        Script(2, "Pompa", "p()")
        Script(3, "Tramonto", "tramonto()")
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       f.cmbScript.SelectedIndex = 1
                       f.Scintilla.Text = "cambiato()"
                       Premi(f.ToolBar, "ELIMINA")
                   End Sub, DialogResult.Yes)
        ' LIST joins the remaining code in IDSCRIPT order; "alba()|tramonto()" means script 2 is
        ' gone and the other two are untouched.
        Assert.Equal("alba()|tramonto()", Valore("SELECT LIST(SCRIPTCODE, '|') FROM (SELECT SCRIPTCODE FROM TBL_SCRIPTS ORDER BY IDSCRIPT)"))
    End Sub

    ''' <summary>
    ''' Starting a new script while the current one has edits must ask to save them; Yes stores the
    ''' edited text.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_NuovoConModificheChiedeDiSalvare()
        Svuota("TBL_SCRIPTS")
        Script(1, "Alba", "alba()")
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       f.Scintilla.Text = "alba(5)"
                       Premi(f.ToolBar, "NUOVO")
                       ' Cancel here only drops the empty new script; the saved edit must remain.
                       Premi(f.ToolBar, "ANNULLA")
                   End Sub, DialogResult.Yes)
        Assert.Equal("alba(5)", Valore("SELECT SCRIPTCODE FROM TBL_SCRIPTS"))
    End Sub

    ''' <summary>
    ''' Cancel must reload the stored code into the editor and leave the database as it was.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_AnnullaRipristinaIlTesto()
        Svuota("TBL_SCRIPTS")
        Script(1, "Alba", "alba()")
        Dim testo As String = Nothing
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       f.Scintilla.Text = "cambiato()"
                       Premi(f.ToolBar, "ANNULLA")
                       testo = f.Scintilla.Text
                   End Sub, DialogResult.Yes)
        Assert.Equal("alba()", testo)
        Assert.Equal("alba()", Valore("SELECT SCRIPTCODE FROM TBL_SCRIPTS"))
    End Sub

    ''' <summary>
    ''' The mouse wheel must zoom the editor only while Ctrl is held.
    ''' </summary>
    <Fact>
    Public Sub ScriptEditor_ZoomSoloConCtrlPremuto()
        Svuota("TBL_SCRIPTS")
        Script(1, "Alba", "alba()")
        Dim zoom As New List(Of Integer)
        SuFinestra(Sub()
                       Dim f = Apri(New ScriptEditor)
                       ' OnMouseWheel, OnKeyDown and OnKeyUp are protected, so they are invoked by
                       ' reflection with ready-made event arguments.
                       Dim tasto = Sub(metodo As String, e As EventArgs) f.Scintilla.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Scintilla, {e})
                       ' Wheel delta 120 is one notch up; without Ctrl the zoom must stay 0.
                       tasto("OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 120))
                       zoom.Add(f.Scintilla.Zoom)
                       ' KeyCode ControlKey combined with the Control modifier is how pressing
                       ' Ctrl is reported, so the next notch zooms to 1.
                       tasto("OnKeyDown", New KeyEventArgs(Keys.ControlKey Or Keys.Control))
                       tasto("OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 120))
                       zoom.Add(f.Scintilla.Zoom)
                       ' Releasing Ctrl ends zooming, so the following notch down leaves the zoom
                       ' at 1; the expected list is {0, 1, 1}.
                       tasto("OnKeyUp", New KeyEventArgs(Keys.ControlKey))
                       tasto("OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 5, 5, -120))
                       zoom.Add(f.Scintilla.Zoom)
                   End Sub)
        Assert.Equal({0, 1, 1}, zoom)
    End Sub
#End Region

#Region "VariabiliInterne"
    ''' <summary>A device tag T1 to link to, and the script Pompa (id 4).</summary>
    Private Shared Sub PreparaVariabili()
        ' Tags and scripts are cleared together, since the tags seeded here refer to script ids.
        Svuota("TBL_TAGS", "TBL_SCRIPTS")
        Script(4, "Pompa", "p()")
        ' T1 belongs to device DEV1, so it is a device tag that internal variables may use as
        ' their source; its ID is also the one the duplicate-ID test reuses.
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, ID_DEVICE) VALUES ('T1', 'Ingresso', 'DI', 'DEV1')")
    End Sub

    ''' <summary>
    ''' Writes values into row r by column position from 0. A Nothing entry leaves that cell
    ''' untouched, so a second call can fill later columns without overwriting earlier ones.
    ''' </summary>
    Private Shared Sub Riga(ByVal g As DataGridView, ByVal r As Integer, ByVal ParamArray valori() As Object)
        For c As Integer = 0 To valori.Length - 1
            If valori(c) IsNot Nothing Then g.Rows(r).Cells(c).Value = valori(c)
        Next
    End Sub

    ''' <summary>
    ''' An existing internal variable must be listed with its fields in grid order, with its script
    ''' shown by name.
    ''' </summary>
    <Fact>
    Public Sub VariabiliInterne_Elenco()
        PreparaVariabili()
        ' The script is stored as id 4 and the bit as number 2; the grid must show them as "Pompa"
        ' and "2".
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, ADDRESS, BITPOSITION, ID_DEVICE, MIN_EU, MAX_EU, NOTES, SCRIPTTOEXECUTE) VALUES ('V1', 'Luce', 'DI', 'T1', 2, 'DEVICEINT', '0', '1', 'n', 4)")
        Dim celle As New List(Of String)
        SuFinestra(Sub()
                       Dim f = Apri(New VariabiliInterne)
                       ' Columns 0 to 8 are ID, description, type, source, bit, script, min, max
                       ' and notes, which differs from the order of the INSERT columns.
                       For c As Integer = 0 To 8
                           celle.Add(CStr(f.Griglia.Rows(0).Cells(c).Value))
                       Next
                   End Sub)
        Assert.Equal({"V1", "Luce", "DI", "T1", "2", "Pompa", "0", "1", "n"}, celle)
    End Sub

    ''' <summary>
    ''' A DI variable linked to a bit of a device tag must be saved under the internal device with
    ''' its source, bit, script id and note.
    ''' </summary>
    <Fact>
    Public Sub VariabiliInterne_CollegaDIAlBitDiUnTagESalva()
        PreparaVariabili()
        Dim sorgenti As New List(Of Object)
        SuFinestra(Sub()
                       Dim f = Apri(New VariabiliInterne)
                       ' The type is set first, because the source cell's choices are read only
                       ' after the row has a type.
                       Riga(f.Griglia, 0, "VAR1", "Luce cucina", "DI")
                       ' The choices must be an empty entry plus T1 alone, the only device tag.
                       sorgenti.AddRange(CType(f.Griglia.Rows(0).Cells(3), DataGridViewComboBoxCell).Items.Cast(Of Object))
                       ' The Nothing entries keep ID, description and type, and the rest of the
                       ' row is filled from the source column on.
                       Riga(f.Griglia, 0, Nothing, Nothing, Nothing, "T1", "3", "Pompa", "0", "1", "nota")
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal({"", "T1"}, sorgenti)
        Assert.Equal(dd("ID_MSGVRI0003"), Messaggi.Single())
        Dim r = Leggi("SELECT * FROM TBL_TAGS WHERE ID = 'VAR1'").Rows(0)
        ' The form assigns DEVICEINT as the device of every internal variable; the grid has no
        ' column for it.
        Assert.Equal("DEVICEINT", r("ID_DEVICE"))
        Assert.Equal("T1", r("ADDRESS"))
        Assert.Equal(3, CInt(r("BITPOSITION")))
        ' The script chosen by name "Pompa" is stored as its id 4.
        Assert.Equal(4, CInt(r("SCRIPTTOEXECUTE")))
        Assert.Equal("nota", r("NOTES"))
    End Sub

    ''' <summary>
    ''' A bit position of 16 is out of range: nothing is saved, not even the valid first row, and
    ''' the message names the faulty row.
    ''' </summary>
    <Fact>
    Public Sub VariabiliInterne_BitFuoriScalaNonSalvaEDiceLaRiga()
        PreparaVariabili()
        SuFinestra(Sub()
                       Dim f = Apri(New VariabiliInterne)
                       Riga(f.Griglia, 0, "VAR1", "Prima", "DO")
                       Riga(f.Griglia, 1, "VAR2", "Seconda", "DI")
                       ' Row index 1 is reported as row "2", since the message counts rows from 1.
                       Riga(f.Griglia, 1, Nothing, Nothing, Nothing, "T1", "16")
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal(dd("ID_MSGVRI0008", "2"), Messaggi.Single())
        ' No internal variables exist afterwards, so the valid row 0 was not written either.
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_TAGS WHERE ID_DEVICE = 'DEVICEINT'"))
    End Sub

    ''' <summary>
    ''' An ID already used by a device tag must be refused with the row number, and the device tag
    ''' must keep its device.
    ''' </summary>
    <Fact>
    Public Sub VariabiliInterne_IdDiUnTagDiDispositivoRifiutato()
        PreparaVariabili()
        SuFinestra(Sub()
                       Dim f = Apri(New VariabiliInterne)
                       Riga(f.Griglia, 0, "T1", "Doppio", "AI")
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal(dd("ID_MSGVRI0012", "1"), Messaggi.Single())
        ' T1 still belongs to DEV1, so the refused row did not overwrite it.
        Assert.Equal("DEV1", Valore("SELECT ID_DEVICE FROM TBL_TAGS WHERE ID = 'T1'"))
    End Sub

    ''' <summary>
    ''' Delete must remove only the selected rows, from both the grid and the database.
    ''' </summary>
    <Fact>
    Public Sub VariabiliInterne_EliminaRigheSelezionate()
        PreparaVariabili()
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, ID_DEVICE) VALUES ('V1', 'Uno', 'AI', 'DEVICEINT')")
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, ID_DEVICE) VALUES ('V2', 'Due', 'AO', 'DEVICEINT')")
        Dim primaRiga As Object = Nothing
        SuFinestra(Sub()
                       Dim f = Apri(New VariabiliInterne)
                       ' The selection is cleared first, so only row 0 is selected when Delete is
                       ' clicked.
                       f.Griglia.ClearSelection()
                       f.Griglia.Rows(0).Selected = True
                       Premi(f.ToolBar, "ELIMINA")
                       primaRiga = f.Griglia.Rows(0).Cells(0).Value
                   End Sub, DialogResult.Yes)
        ' V2 moves up to row 0 once V1 is removed from the grid.
        Assert.Equal("V2", primaRiga)
        Assert.Equal("V2", Valore("SELECT LIST(ID) FROM TBL_TAGS WHERE ID_DEVICE = 'DEVICEINT'"))
    End Sub

    ''' <summary>
    ''' Cancel must reload the grid from the database without adding the script choices a second
    ''' time.
    ''' </summary>
    <Fact>
    Public Sub VariabiliInterne_AnnullaRicaricaSenzaDoppiScript()
        PreparaVariabili()
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE, ID_DEVICE) VALUES ('V1', 'Uno', 'AI', 'DEVICEINT')")
        Dim voci As Integer
        Dim id As Object = Nothing
        SuFinestra(Sub()
                       Dim f = Apri(New VariabiliInterne)
                       ' Changing a cell leaves unsaved edits; Yes answers the question Cancel
                       ' asks before reloading.
                       f.Griglia.Rows(0).Cells(0).Value = "CAMBIATO"
                       Premi(f.ToolBar, "ANNULLA")
                       id = f.Griglia.Rows(0).Cells(0).Value
                       ' The script column's choices are read from its cell template; 2 entries
                       ' after reloading means the list was rebuilt, not added to.
                       voci = CType(f.Griglia.Columns(5).CellTemplate, DataGridViewComboBoxCell).Items.Count
                   End Sub, DialogResult.Yes)
        Assert.Equal("V1", id)
        Assert.Equal(2, voci)
    End Sub
#End Region


#Region "Users"
    ''' <summary>
    ''' Each user is five rows with PAR 'USERS': IX1 is the user number, IX2 the field name and VAL
    ''' its value. Two users therefore make 10 rows.
    ''' </summary>
    Private Shared Sub Utente(ByVal ix1 As Integer, ByVal nome As String, ByVal username As String, ByVal password As String)
        ' Every seeded user is enabled with the same home page, so the expected strings differ
        ' only in name, username and password.
        For Each v As String() In {({"NAME", nome}), ({"USERNAME", username}), ({"PASSWORD", password}), ({"ENABLED", "1"}), ({"HOMEPAGE", "ba.php"})}
            Esegui("INSERT INTO TBL_XPARAMETERS (PAR, IX1, IX2, VAL) VALUES ('USERS', '" & ix1 & "', '" & v(0) & "', '" & v(1) & "')")
        Next
    End Sub

    ''' <summary>
    ''' Returns a user's fields as "IX2=VAL" sorted by IX2 and joined with ';', e.g.
    ''' "ENABLED=1;HOMEPAGE=ba.php;NAME=…;PASSWORD=…;USERNAME=…", so one string compares the whole
    ''' user.
    ''' </summary>
    Private Shared Function DatiUtente(ByVal ix1 As Integer) As String
        Return Valore("SELECT LIST(IX2 || '=' || VAL, ';') FROM (SELECT IX2, VAL FROM TBL_XPARAMETERS WHERE PAR = 'USERS' AND IX1 = '" & ix1 & "' ORDER BY IX2)")
    End Function

    ''' <summary>
    ''' Checking the box alone, with no save button pressed, must store UserControlEnabled as "1".
    ''' </summary>
    <Fact>
    Public Sub Users_AbilitaControlloUtentiNelWeb()
        Svuota("TBL_PARAMETERS", "TBL_XPARAMETERS")
        SuFinestra(Sub()
                       Dim f = Apri(New Users)
                       f.cbEnableUsersManager.Checked = True
                   End Sub)
        Assert.Equal("1", Parametro("UserControlEnabled"))
    End Sub

    ''' <summary>
    ''' Existing users appear as "username - name" nodes, and a new user is saved with the next free
    ''' number and a hashed password.
    ''' </summary>
    <Fact>
    Public Sub Users_ElencoENuovoUtenteConPasswordMD5()
        Svuota("TBL_XPARAMETERS")
        ' The existing user is seeded as number 3, not 1, so the new user's number must come from
        ' the highest one in use.
        Utente(3, "Mario Rossi", "mario", "x")
        Dim nodi As New List(Of String)
        SuFinestra(Sub()
                       Dim f = Apri(New Users)
                       nodi.AddRange(f.TreeView.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                       Premi(f.ToolBar1, "NUOVO")
                       f.txtClearName.Text = "Anna Bianchi"
                       f.txtUsername.Text = "anna"
                       f.txtPassword.Text = "segreta"
                       f.txtConfirmPassword.Text = "segreta"
                       f.cmbHomePage.Text = "ba.php"
                       Premi(f.ToolBar1, "SALVA")
                   End Sub)
        Assert.Equal({"mario - Mario Rossi"}, nodi)
        Assert.Empty(Messaggi)
        ' The new user is number 4, one past the highest existing 3, though only one user existed;
        ' its password is stored as the MD5 hex of the typed text.
        Assert.Equal("ENABLED=1;HOMEPAGE=ba.php;NAME=Anna Bianchi;PASSWORD=" & Md5("segreta") & ";USERNAME=anna", DatiUtente(4))
    End Sub

    Private Shared Function Md5(ByVal s As String) As String
        ' Hashes the UTF-8 bytes and writes each byte as two lowercase hex digits, giving a
        ' 32-character string.
        Return String.Concat(Security.Cryptography.MD5.Create().ComputeHash(Text.Encoding.UTF8.GetBytes(s)).Select(Function(b) b.ToString("x2")))
    End Function

    ''' <summary>
    ''' Passwords that do not match, then a matching one of only three characters, must each be
    ''' refused, and no user row may be written.
    ''' </summary>
    <Fact>
    Public Sub Users_PasswordNonConfermataOCortaRifiutata()
        Svuota("TBL_XPARAMETERS")
        SuFinestra(Sub()
                       Dim f = Apri(New Users)
                       Premi(f.ToolBar1, "NUOVO")
                       f.txtUsername.Text = "anna"
                       f.txtPassword.Text = "abcd"
                       f.txtConfirmPassword.Text = "abce"
                       ' "abcd" against "abce" fails the confirmation check first.
                       Premi(f.ToolBar1, "SALVA")
                       f.txtPassword.Text = "abc"
                       f.txtConfirmPassword.Text = "abc"
                       ' "abc" matches but is refused for length, so three characters is below the
                       ' accepted minimum.
                       Premi(f.ToolBar1, "SALVA")
                   End Sub)
        Assert.Equal({dd("ID_MSGUSR010"), dd("ID_MSGUSR015")}, Messaggi)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_XPARAMETERS"))
    End Sub

    ''' <summary>
    ''' Changing one user's username must keep that user's stored password and leave the other user
    ''' untouched.
    ''' </summary>
    <Fact>
    Public Sub Users_RinominaTieneLaPasswordDellUtente()
        Svuota("TBL_XPARAMETERS")
        Utente(1, "Mario Rossi", "mario", "hashmario")
        Utente(2, "Anna Bianchi", "anna", "hashanna")
        SuFinestra(Sub()
                       Dim f = Apri(New Users)
                       ' Nodes carry the user number in Tag; selecting it loads user 2 into the
                       ' fields.
                       f.TreeView.SelectedNode = f.TreeView.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = 2)
                       f.txtUsername.Text = "annab"
                       Premi(f.ToolBar1, "SALVA")
                   End Sub)
        Assert.Empty(Messaggi)
        ' The password stays the stored hash "hashanna" rather than being replaced or hashed
        ' again.
        Assert.Equal("ENABLED=1;HOMEPAGE=ba.php;NAME=Anna Bianchi;PASSWORD=hashanna;USERNAME=annab", DatiUtente(2))
        Assert.Equal("ENABLED=1;HOMEPAGE=ba.php;NAME=Mario Rossi;PASSWORD=hashmario;USERNAME=mario", DatiUtente(1))
    End Sub

    ''' <summary>
    ''' A username already in use must be refused both for a new user and when renaming an existing
    ''' one.
    ''' </summary>
    <Fact>
    Public Sub Users_NomeUtenteGiaUsatoRifiutato()
        Svuota("TBL_XPARAMETERS")
        Utente(1, "Mario Rossi", "mario", "hashmario")
        Utente(2, "Anna Bianchi", "anna", "hashanna")
        SuFinestra(Sub()
                       Dim f = Apri(New Users)
                       Premi(f.ToolBar1, "NUOVO")
                       f.txtUsername.Text = "mario"
                       Premi(f.ToolBar1, "SALVA")
                       ' Cancel with pending edits asks a question, answered Yes, which is the
                       ' middle message in the expected list.
                       Premi(f.ToolBar1, "ANNULLA")
                       f.TreeView.SelectedNode = f.TreeView.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = 2)
                       f.txtUsername.Text = "mario"
                       Premi(f.ToolBar1, "SALVA")
                   End Sub, DialogResult.Yes)
        Assert.Equal({dd("ID_MSGTGEN048"), dd("ID_MSGDEV0001"), dd("ID_MSGTGEN048")}, Messaggi)
        ' Ten rows are still two users of five fields each, so neither refused save wrote
        ' anything.
        Assert.Equal("10", Valore("SELECT COUNT(*) FROM TBL_XPARAMETERS"))
        Assert.Equal("anna", Valore("SELECT VAL FROM TBL_XPARAMETERS WHERE IX1 = '2' AND IX2 = 'USERNAME'"))
    End Sub

    ''' <summary>
    ''' Deleting a user removes all five of its rows, and the message names the deleted user's
    ''' username.
    ''' </summary>
    <Fact>
    Public Sub Users_EliminaUtente()
        Svuota("TBL_XPARAMETERS")
        Utente(1, "Mario Rossi", "mario", "hashmario")
        Utente(2, "Anna Bianchi", "anna", "hashanna")
        SuFinestra(Sub()
                       Dim f = Apri(New Users)
                       f.TreeView.SelectedNode = f.TreeView.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = 1)
                       Premi(f.ToolBar1, "ELIMINA")
                   End Sub, DialogResult.Yes)
        Assert.Equal(dd("ID_MSGUSR008", "mario"), Messaggi.Single())
        ' LIST(DISTINCT IX1) returning only "2" means no row of user 1 remains.
        Assert.Equal("2", Valore("SELECT LIST(DISTINCT IX1) FROM TBL_XPARAMETERS"))
    End Sub
#End Region


#Region "Notifiche"
    ''' <summary>
    ''' The notification settings must load stored values, show defaults for missing ones, and save
    ''' changes in place.
    ''' </summary>
    <Fact>
    Public Sub NotificheParametri_CaricaESalva()
        Svuota("TBL_XPARAMETERS")
        ' Only the SMTP server and the SMS username are seeded; port and SMS type are missing.
        Esegui("INSERT INTO TBL_XPARAMETERS (PAR, IX1, IX2, VAL) VALUES ('SMTP', '1', 'ADDRESS', 'smtp.casa.it')")
        Esegui("INSERT INTO TBL_XPARAMETERS (PAR, IX1, IX2, VAL) VALUES ('SMSSERVICE', '1', 'USERNAME', 'vecchio')")
        Dim letti As String = Nothing
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheParametri)
                       letti = String.Join("|", f.txtMAILSMTPServer.Text, f.txtMAILSMTPPort.Text, f.txtSMSUser.Text, f.txtSMSType.Text)
                       f.txtSMSUser.Text = "nuovo"
                       f.cmbMAILAuthType.SelectedItem = "SSL/TLS"
                       f.txtEngineSystem.Text = "CASA1"
                       f.btnSave.PerformClick()
                   End Sub)
        ' The missing port shows as "25" and the missing SMS type as "send_sms_classic", next to
        ' the two stored values.
        Assert.Equal("smtp.casa.it|25|vecchio|send_sms_classic", letti)
        Assert.Equal(dd("ID_MSGPAZ0011"), Messaggi.Single())
        Assert.Equal("nuovo", LeggiXParametro("SMSSERVICE", "1", "USERNAME", "?"))
        Assert.Equal("SSL/TLS", LeggiXParametro("SMTP", "1", "AUTH", "?"))
        ' The default port shown on screen is written on save, though no PORT row existed before.
        Assert.Equal("25", LeggiXParametro("SMTP", "1", "PORT", "?"))
        Assert.Equal("CASA1", LeggiXParametro("GENERIC", "1", "ENGINESYSTEM", "?"))
        ' The SMS username row is updated rather than added again, so exactly one such row exists.
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM TBL_XPARAMETERS WHERE PAR = 'SMSSERVICE' AND IX2 = 'USERNAME'"))
    End Sub

    ''' <summary>Tags T1, T2; actions A1 (e-mail) and A2 (alarm); a rule of T2 on A1 with operator GT.</summary>
    Private Shared Sub PreparaRegole()
        ' Rules are cleared before actions and tags, since each rule refers to a tag and an action
        ' by ID.
        Svuota("TBL_EVENTRULES", "TBL_EVENTACTIONS", "TBL_TAGS")
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE) VALUES ('T1', 'Temperatura', 'AI')")
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, TYPE) VALUES ('T2', 'Porta', 'DI')")
        Esegui("INSERT INTO TBL_EVENTACTIONS (ID, DESCRIPTION, ACTTYPE) VALUES ('A1', 'Mail a Mario', 'EMAIL')")
        Esegui("INSERT INTO TBL_EVENTACTIONS (ID, DESCRIPTION, ACTTYPE) VALUES ('A2', 'Allarme', 'ALARM')")
        ' Operator 3 on T2 is shown as index 2 in the grid's operator cell, and the value cell
        ' shows "0".
        Esegui("INSERT INTO TBL_EVENTRULES (TAGID, ACTIONID, OPERATOR, OPERATORVALUE) VALUES ('T2', 'A1', 3, '0')")
    End Sub

    ''' <summary>
    ''' Searches only top-level nodes, comparing Tag as a string; First throws if no node matches.
    ''' </summary>
    Private Shared Function Nodo(ByVal tv As TreeView, ByVal tag As String) As TreeNode
        Return tv.Nodes.Cast(Of TreeNode).First(Function(n) CStr(n.Tag) = tag)
    End Function

    ''' <summary>
    ''' Selecting a tag must list its rules with action names and operators, lock and colour the
    ''' value of a rule whose operator takes none, and leave the next row empty.
    ''' </summary>
    <Fact>
    Public Sub NotificheRegole_RegoleDelTagConColori()
        PreparaRegole()
        ' A second rule for T2 with operator 7 and no value; its value cell is expected to be
        ' locked.
        Esegui("INSERT INTO TBL_EVENTRULES (TAGID, ACTIONID, OPERATOR) VALUES ('T2', 'A2', 7)")
        Dim celle As String = Nothing
        Dim colori As String = Nothing
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheRegole)
                       f.TreeView.SelectedNode = Nodo(f.TreeView, "T2")
                       Dim s = f.Griglia.ActiveSheet
                       ' Row 0 is the seeded rule (action name, operator index 2, value "0"), row
                       ' 1 the operator 7 rule, and row 2 must be empty.
                       celle = String.Join("|", s.Cells(0, 1).Text, s.Cells(0, 2).Value, s.Cells(0, 3).Text, s.Cells(1, 1).Text, s.Cells(1, 3).Locked, s.Cells(2, 1).Text)
                       colori = String.Join("|", s.Cells(0, 4).BackColor.Name, s.Cells(0, 3).BackColor.Name, s.Cells(1, 4).BackColor.Name, s.Cells(1, 3).BackColor.Name)
                   End Sub)
        Assert.Equal("Mail a Mario|2|0|Allarme|True|", celle)
        ' Row 0 has a beige column 4 and a white value cell; row 1 is the other way round,
        ' matching its locked value.
        Assert.Equal("Beige|White|White|Beige", colori)
    End Sub

    ''' <summary>
    ''' Filling the first row for T1 must store one alarm rule with action, operator, value,
    ''' description and the automatic alarm flag.
    ''' </summary>
    <Fact>
    Public Sub NotificheRegole_SalvaRegolaDiAllarme()
        PreparaRegole()
        ' The alarm flag is raised around the save and reset in Finally, so later tests start with
        ' it cleared.
        IsAlarmReady = True
        Try
            SuFinestra(Sub()
                           Dim f = Apri(New NotificheRegole)
                           f.TreeView.SelectedNode = Nodo(f.TreeView, "T1")
                           Dim s = f.Griglia.ActiveSheet
                           ' Action index 1 is A2, the second action, and operator index 2 is
                           ' stored as operator 3, index plus one.
                           s.Cells(0, 1).Value = 1
                           s.Cells(0, 2).Value = 2
                           s.Cells(0, 3).Text = "25"
                           s.Cells(0, 4).Text = "Troppo caldo"
                           ' Column 5 is a check cell; True is stored as AUTOALRM 1.
                           s.Cells(0, 5).Value = True
                           Premi(f.ToolBar, "SALVA")
                       End Sub)
        Finally
            IsAlarmReady = False
        End Try
        Assert.Equal("Dati memorizzati", Messaggi.Single())
        Dim r = Leggi("SELECT * FROM TBL_EVENTRULES WHERE TAGID = 'T1'").Rows
        Assert.Equal(1, r.Count)
        Assert.Equal("A2|3|25|Troppo caldo|1", String.Join("|", r(0)("ACTIONID"), r(0)("OPERATOR"), r(0)("OPERATORVALUE"), r(0)("DESCRIPTION"), r(0)("AUTOALRM")))
        ' T2's seeded rule still exists, so saving T1 changed only T1's rules.
        Assert.Equal("1", Valore("SELECT COUNT(*) FROM TBL_EVENTRULES WHERE TAGID = 'T2'"))
    End Sub

    ''' <summary>
    ''' Deleting from the second toolbar must remove only the selected tag's rules.
    ''' </summary>
    <Fact>
    Public Sub NotificheRegole_EliminaLeRegoleDelTag()
        PreparaRegole()
        Esegui("INSERT INTO TBL_EVENTRULES (TAGID, ACTIONID, OPERATOR, OPERATORVALUE) VALUES ('T1', 'A2', 1, '1')")
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheRegole)
                       f.TreeView.SelectedNode = Nodo(f.TreeView, "T2")
                       ' The first button of the second toolbar is clicked directly, without
                       ' Premi, so neither its Tag nor its Enabled state is checked.
                       GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ToolBar2, {New ToolBarButtonClickEventArgs(f.ToolBar2.Buttons(0))})
                   End Sub, DialogResult.Yes)
        ' Only T1's rule remains after T2's rules are deleted.
        Assert.Equal("T1", Valore("SELECT LIST(TAGID) FROM TBL_EVENTRULES"))
    End Sub

    ''' <summary>
    ''' Deleting from the main toolbar must remove every rule after one question.
    ''' </summary>
    <Fact>
    Public Sub NotificheRegole_EliminaTutteLeRegole()
        PreparaRegole()
        Esegui("INSERT INTO TBL_EVENTRULES (TAGID, ACTIONID, OPERATOR, OPERATORVALUE) VALUES ('T1', 'A2', 1, '1')")
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheRegole)
                       Premi(f.ToolBar, "ELIMINA")
                   End Sub, DialogResult.Yes)
        ' The question comes first and the completion message second; Yes answers the question.
        Assert.Equal({dd("ID_MSGRAZ0017"), dd("ID_MSGRAZ0014")}, Messaggi)
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_EVENTRULES"))
    End Sub

    ''' <summary>
    ''' Saving with no tags at all must only warn, with exactly one message.
    ''' </summary>
    <Fact>
    Public Sub NotificheRegole_SenzaTagIlSalvataggioAvvisa()
        Svuota("TBL_EVENTRULES", "TBL_TAGS")
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheRegole)
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal({dd("ID_MSGRAZ0018")}, Messaggi)
    End Sub

    ''' <summary>
    ''' A new action must be saved with all its fields and added to the tree at once.
    ''' </summary>
    <Fact>
    Public Sub NotificheAzioni_NuovaAzioneSalvata()
        PreparaRegole()
        Dim nodi As Integer
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheAzioni)
                       Premi(f.ToolBar, "NUOVO")
                       f.txtId.Text = "SMS1"
                       f.txtNome.Text = "SMS al custode"
                       f.txtNote.Text = "di notte"
                       f.chkDisabilitata.Checked = True
                       f.cmbTipo.SelectedItem = "SMS"
                       f.txtDestinatari.Text = "R1,R2"
                       f.txtMessaggio.Text = "Porta aperta"
                       Premi(f.ToolBar, "SALVA")
                       ' The node count is read after saving: A1, A2 and the new action make 3
                       ' nodes.
                       nodi = f.TreeView.Nodes.Count
                   End Sub)
        Assert.Equal(dd("ID_MSGNAZ0024", "SMS1"), Messaggi.Single())
        Assert.Equal(3, nodi)
        Dim r = Leggi("SELECT * FROM TBL_EVENTACTIONS WHERE ID = 'SMS1'").Rows(0)
        ' The checked box is stored as DISABLED 1, and the recipients are kept as the typed
        ' comma-separated text.
        Assert.Equal("SMS al custode|di notte|1|SMS|R1,R2|Porta aperta", String.Join("|", r("DESCRIPTION"), r("NOTES"), r("DISABLED"), r("ACTTYPE"), r("RECIPIENTS"), r("MESSAGE")))
    End Sub

    ''' <summary>
    ''' An action without a type is refused first; once the type is set, the ID "a1" is refused as a
    ''' duplicate of A1.
    ''' </summary>
    <Fact>
    Public Sub NotificheAzioni_TipoMancanteEIdDoppioRifiutati()
        PreparaRegole()
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheAzioni)
                       Premi(f.ToolBar, "NUOVO")
                       f.txtId.Text = "a1"
                       f.txtNome.Text = "Copia"
                       ' The first save lacks a type, so the type message is the first of the two.
                       Premi(f.ToolBar, "SALVA")
                       f.cmbTipo.SelectedItem = "LOG"
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal({dd("ID_MSGNAZ0022"), dd("ID_MSGNAZ0023")}, Messaggi)
        ' Still only A1 and A2 exist, so neither save added a row.
        Assert.Equal("2", Valore("SELECT COUNT(*) FROM TBL_EVENTACTIONS"))
    End Sub

    ''' <summary>
    ''' Renaming an action must save it, and deleting an action must also delete the rules that use
    ''' it.
    ''' </summary>
    <Fact>
    Public Sub NotificheAzioni_ModificaEdEliminaConLeSueRegole()
        PreparaRegole()
        SuFinestra(Sub()
                       Dim f = Apri(New NotificheAzioni)
                       f.TreeView.SelectedNode = Nodo(f.TreeView, "A2")
                       f.txtNome.Text = "Sirena"
                       Premi(f.ToolBar, "SALVA")
                       ' A1 is the action of the only seeded rule, so deleting it must leave no
                       ' rules at all.
                       f.TreeView.SelectedNode = Nodo(f.TreeView, "A1")
                       Premi(f.ToolBar, "ELIMINA")
                   End Sub, DialogResult.Yes)
        Assert.Equal({dd("ID_MSGNAZ0024", "A2"), dd("ID_MSGNAZ0017", "A1")}, Messaggi)
        Assert.Equal("A2=Sirena", Valore("SELECT LIST(ID || '=' || DESCRIPTION) FROM TBL_EVENTACTIONS"))
        ' No rules remain and only A2, with its new name, is left.
        Assert.Equal("0", Valore("SELECT COUNT(*) FROM TBL_EVENTRULES"))
    End Sub

    ''' <summary>
    ''' A recipient with neither a mobile number nor an e-mail must be refused; once an e-mail is
    ''' added, it is saved.
    ''' </summary>
    <Fact>
    Public Sub NotificheDestinatari_NuovoSalvatoSoloConCellulareOEmail()
        Svuota("TBL_EVENTRECIPIENTS")
        SuFinestra(Sub()
                       ' An empty argument opens the form without choosing a recipient.
                       Dim f = Apri(New NotificheDestinatari(""))
                       Premi(f.ToolBar, "NUOVO")
                       f.txtId.Text = "R1"
                       f.txtNome.Text = "Mario"
                       f.txtIndirizzo.Text = "Via Roma 1"
                       ' This first save has name and address but no mobile or e-mail, which gives
                       ' the first message.
                       Premi(f.ToolBar, "SALVA")
                       f.txtEmail.Text = "mario@casa.it"
                       Premi(f.ToolBar, "SALVA")
                   End Sub)
        Assert.Equal({dd("ID_MSGDAZ0029"), dd("ID_MSGDAZ0024", "R1")}, Messaggi)
        Dim r = Leggi("SELECT * FROM TBL_EVENTRECIPIENTS").Rows
        Assert.Equal(1, r.Count)
        ' The missing mobile is stored empty, shown as the empty field between the two '|', and
        ' DISABLED defaults to 0.
        Assert.Equal("R1|Mario|Via Roma 1||mario@casa.it|0", String.Join("|", r(0)("ID"), r(0)("NAME"), r(0)("ADDRESS"), r(0)("MOBILE"), r(0)("EMAIL"), r(0)("DISABLED")))
    End Sub

    ''' <summary>
    ''' Passing an ID opens the form on that recipient, and deleting removes only it.
    ''' </summary>
    <Fact>
    Public Sub NotificheDestinatari_ApreSulDestinatarioEdElimina()
        Svuota("TBL_EVENTRECIPIENTS")
        Esegui("INSERT INTO TBL_EVENTRECIPIENTS (ID, NAME, MOBILE) VALUES ('R1', 'Mario', '3331')")
        Esegui("INSERT INTO TBL_EVENTRECIPIENTS (ID, NAME, MOBILE) VALUES ('R2', 'Anna', '3332')")
        Dim mostrato As String = Nothing
        SuFinestra(Sub()
                       ' The constructor argument "R2" makes the form show R2 first, so the delete
                       ' applies to R2.
                       Dim f = Apri(New NotificheDestinatari("R2"))
                       mostrato = f.txtNome.Text
                       Premi(f.ToolBar, "ELIMINA")
                   End Sub, DialogResult.Yes)
        Assert.Equal("Anna", mostrato)
        ' Only R1 remains.
        Assert.Equal("R1", Valore("SELECT LIST(ID) FROM TBL_EVENTRECIPIENTS"))
    End Sub
#End Region

End Class
