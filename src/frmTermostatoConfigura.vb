''' <summary>
''' Edits an ordered list of thermostat or generic-page elements that arrives in Tags as a Base64
''' string of "|"-separated "type:settings" entries, and on save writes the list back into Tags in
''' the same form. Load reads the four tag datasets, builds the type list, icons, translations and
''' the Add menu, then CaricaTags decodes Tags into one child node per element under a single root
''' node, each node's Tag holding its Controllo. Selecting a node runs AggiornaDettaglio, which
''' fills the detail panel while AggiornamentoDettagli is true so that the resulting change events
''' are ignored. After that, each edit goes through PropertyChanged back into the selected Controllo
''' and sets HasModified. SalvaDati validates every element with CheckData, serializes them in tree
''' order, re-encodes the text to Base64 into Tags and closes with DialogResult.OK.
''' </summary>
Public Class frmTermostatoConfigura

    ''' <summary>
    ''' Compared against TipoComando: 78 selects the six thermostat types and the thermostat title,
    ''' while any other value gets the four generic types; only 80 gets the generic-page window
    ''' title.
    ''' </summary>
    Private Enum TipiComando As Integer
        TERMOSTATO = 78
        PAGINA_GENERICA = 80
    End Enum

    Private Enum ETagType As Integer
        AI = 0
        AO = 1
        TR = 2
        SP = 3
        VA = 4
        GE = 5
    End Enum

    ''' <summary>
    ''' Set by DragOver to the node under the cursor; DragDrop inserts the dragged node at this
    ''' node's index.
    ''' </summary>
    Private SelectedDropNode As New TreeNode
    ''' <summary>
    ''' Maps a type code such as "AI" to its image index in ImageListControlli; filled once by
    ''' CaricaIconeControlli, where index 0 is the root image.
    ''' </summary>
    Private htIcone As New Hashtable
    ''' <summary>
    ''' The order of this list fixes the order of cmbTagType items, the values in htTipi, the icon
    ''' indices and the Add submenu entries.
    ''' </summary>
    Private vTipi As New List(Of TipoOggettoGenerico)

    ''' <summary>
    ''' True while AggiornaDettaglio writes a node's values into the controls, so the change events
    ''' this raises are not written back and do not set HasModified.
    ''' </summary>
    Private AggiornamentoDettagli As Boolean = False

    ''' <summary>
    ''' Replaced by its translation in Traduci; mnuAmbAggiungiClick builds new labels from it.
    ''' </summary>
    Private desnuovoelemento As String = "New element"
    ''' <summary>
    ''' Set by every edit, add, delete and drop, and cleared only by a successful SalvaDati;
    ''' FormClosing asks for confirmation while it is true.
    ''' </summary>
    Private HasModified As Boolean = False

    ''' <summary>
    ''' Input and output of the form: Base64 text on entry and after saving, "" when the list is
    ''' saved empty, and plain text after a template is applied until the next save re-encodes it.
    ''' </summary>
    Public Tags As String = "" 'Stringa in cui salverò i dati dei tags
    Public TipoComando As Integer = TipiComando.TERMOSTATO

    ''' <summary>
    ''' All four datasets get the same id/description query and a blank first row; a combo's Tag
    ''' names the dataset behind it, so the combo index equals the row index.
    ''' </summary>
    Private dstags_stato_analogici As New DataSet
    Private dstags_stato_tutti As New DataSet
    Private dstags_comando_analogici As New DataSet
    Private dstags_comando_tutti As New DataSet
    ''' <summary>
    ''' Read from the "Lang" parameter with "1" as default; Convert.ToInt32 throws if the stored
    ''' value is not an integer.
    ''' </summary>
    Private curWebLang As Integer = 1

    ''' <summary>
    ''' Maps a type code to its position in vTipi, which is also its index in cmbTagType.
    ''' </summary>
    Private htTipi As New Hashtable

    ''' <summary>
    ''' Cached by Traduci because AggiornaDettaglio renames the two tag labels for VA elements and
    ''' must restore them for every other type.
    ''' </summary>
    Private TestoHeatingStateTag As String = ""
    Private TestoCoolingStateTag As String = ""
    Private TestoTagStato As String = ""
    Private TestoTagComando As String = ""


    ''' <summary>
    ''' Tags and TipoComando must be set here, before Load, because Load and CaricaTags read both.
    ''' </summary>
    Public Sub New(ByVal StringaConfigurazione As String, ByVal TpComando As Integer)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Tags = StringaConfigurazione
        TipoComando = TpComando
        curWebLang = Convert.ToInt32(LeggiParametro("Lang", "1"))
    End Sub

    ''' <summary>
    ''' Shared handler for every detail control: it picks the target property from the sender's Name
    ''' in upper case and writes the value into the Controllo of the selected node, so a renamed
    ''' control needs its Case updated too.
    ''' </summary>
    Private Sub PropertyChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If AggiornamentoDettagli Then Exit Sub

        HasModified = True

        ' sender is an Object, so .name is resolved at run time by late binding.
        Select Case sender.name.ToString.ToUpper

            ' The node text mirrors the label with the group as prefix, e.g. group "A" and label
            ' "Temp" give "(A) Temp".
            Case "TXTETICHETTA"
                CType(tvControlli.SelectedNode.Tag, Controllo).EtichettaWeb = CType(sender, TextBox).Text
                If txtGroup.Text <> "" Then
                    tvControlli.SelectedNode.Text = "(" & txtGroup.Text & ") " & CType(sender, TextBox).Text
                Else
                    tvControlli.SelectedNode.Text = CType(sender, TextBox).Text
                End If
            Case "CMBTAGSTATO"
                ' The Tag set in AggiornaDettaglio picks the dataset; because RiempiCombo added
                ' one item per row in row order, SelectedIndex is the row index and index 0 stores
                ' the blank id "".
                Select Case CType(sender, ComboBox).Tag.ToString.ToUpper
                    Case "dstags_comando_analogici".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetStato(dstags_comando_analogici.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                    Case "dstags_stato_analogici".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetStato(dstags_stato_analogici.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                    Case "dstags_comando_tutti".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetStato(dstags_comando_tutti.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                    Case "dstags_stato_tutti".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetStato(dstags_stato_tutti.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                End Select

            ' Same mapping as the status combo, but the chosen id goes to SetComando.
            Case "CMBTAGCOMMAND"
                Select Case CType(sender, ComboBox).Tag.ToString.ToUpper
                    Case "dstags_comando_analogici".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetComando(dstags_comando_analogici.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                    Case "dstags_stato_analogici".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetComando(dstags_stato_analogici.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                    Case "dstags_comando_tutti".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetComando(dstags_comando_tutti.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                    Case "dstags_stato_tutti".ToUpper
                        CType(tvControlli.SelectedNode.Tag, Controllo).SetComando(dstags_stato_tutti.Tables(0).Rows(CType(sender, ComboBox).SelectedIndex).Item("id"))
                End Select

            ' Stores the position in cmbShowIn, which Load fills with exactly two entries, so 0 or
            ' 1.
            Case "CMBSHOWIN"
                CType(tvControlli.SelectedNode.Tag, Controllo).PaginaVisualizzazione = CType(sender, ComboBox).SelectedIndex

            Case txtUM.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).UM = CType(sender, TextBox).Text

            Case txtFattoreConversione.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).Conversione = CType(sender, TextBox).Text

            ' A group change also rebuilds the node text and shows or hides the deactivation
            ' fields.
            Case txtGroup.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).Gruppo = CType(sender, TextBox).Text
                AggiornaVariabiliGruppo()

            Case txtGroupLabel.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).GruppoLabel = CType(sender, TextBox).Text

            Case txtStep.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).StepVariazione = CType(sender, TextBox).Text

            Case txtValoreComandoAttivazione.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).ValoreComandoAttivazione = CType(sender, TextBox).Text

            Case txtValoreComandoDisattivazione.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).ValoreComandoDisattivazione = CType(sender, TextBox).Text

            Case txtValoreStatoAttivo.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).ValoreStatoAttivo = CType(sender, TextBox).Text

            Case txtValoreStatoInattivo.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).ValoreStatoDisattivo = CType(sender, TextBox).Text

            Case txtValueMax.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).ValoreMAX = CType(sender, TextBox).Text

            Case txtValueMin.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).ValoreMIN = CType(sender, TextBox).Text

            Case chkShowCommandTools.Name.ToUpper
                ' Stored as 1 or 0; AggiornaDettaglio checks the box only when the value is 1.
                CType(tvControlli.SelectedNode.Tag, Controllo).UPDown = IIf(CType(sender, CheckBox).Checked, 1, 0)

            Case chkReadOnly.Name.ToUpper
                ' Same 1/0 convention as UPDown.
                CType(tvControlli.SelectedNode.Tag, Controllo).SolaLettura = IIf(CType(sender, CheckBox).Checked, 1, 0)

            Case cmbDecimalPlaces.Name.ToUpper
                ' Takes the combo's Text, so a typed value is stored as well as a picked one.
                CType(tvControlli.SelectedNode.Tag, Controllo).Decimali = CType(sender, ComboBox).Text

            Case txtValoreStatoRiscaldamento.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).VAValoreRiscaldamento = CType(sender, TextBox).Text

            Case txtValoreStatoRaffreddamento.Name.ToUpper
                CType(tvControlli.SelectedNode.Tag, Controllo).VAValoreRaffreddamento = CType(sender, TextBox).Text
        End Select
    End Sub

    ''' <summary>
    ''' Each submenu item's Tag holds a type code set in Load; the new element is appended last
    ''' under the root, e.g. type "AI" with the untranslated text gets the label "New element (AI)".
    ''' </summary>
    Private Sub mnuAmbAggiungiClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim curControl As New Controllo(sender.tag.ToString.ToUpper, "")
        Dim nNode As New TreeNode

        nNode.Tag = curControl

        curControl.Tipo = sender.tag.ToString.ToUpper
        curControl.EtichettaWeb = desnuovoelemento & " (" & sender.tag.ToString.ToUpper & ")"
        curControl.EtichettaWeb_IT = ""
        curControl.EtichettaWeb_EN = ""
        curControl.EtichettaWeb_EN = ""
        curControl.EtichettaWeb_RU = ""
        curControl.EtichettaWeb_DE = ""
        nNode.Text = curControl.EtichettaWeb
        ' htIcone returns an Object; it is converted to the integer image index at run time.
        nNode.ImageIndex = htIcone.Item(curControl.Tipo)
        nNode.SelectedImageIndex = nNode.ImageIndex


        ' The root node at Nodes(0) must already exist; CaricaTags creates it during Load.
        tvControlli.Nodes(0).Nodes.Add(nNode)
        ' Selecting the new node raises AfterSelect, so the detail panel shows it at once.
        tvControlli.SelectedNode = nNode
        HasModified = True
    End Sub

    ''' <summary>
    ''' Runs for every close, including the Close button; answering No keeps the form open, and
    ''' SalvaDati clears HasModified before closing so a save never prompts.
    ''' </summary>
    Private Sub frmTermostatoConfigura_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If HasModified Then
            If MsgBox(MultiLang("TERMOCONF002"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the icon list: index 0 is the root image, then one consecutive index per type in
    ''' vTipi order, e.g. thermostat mode gives AI 1, AO 2, TR 3, SP 4, VA 5, GE 6.
    ''' </summary>
    Private Sub CaricaIconeControlli()
        ImageListControlli.Images.Clear()

        Dim i As Integer = -1
        Dim img As Image = Nothing
        ' i starts at -1 so the root image gets index 0.
        i += 1

        ' The root image load is outside any Try, so a missing file raises an error out of Load.
        If TipoComando = TipiComando.TERMOSTATO Then
            img = Image.FromFile(My.Application.Info.DirectoryPath & "/res/img/termo_home.jpg")
        Else
            img = Image.FromFile(My.Application.Info.DirectoryPath & "/res/img/gen_home.jpg")
        End If

        ImageListControlli.Images.Add(i, img)
        For Each tipo As TipoOggettoGenerico In vTipi
            i += 1

            ' A missing type image is ignored and the previous image is added again, so each type
            ' still gets its own index.
            Try
                img = Image.FromFile(My.Application.Info.DirectoryPath & "/res/img/termo_" & tipo.Tipo.ToLower & ".jpg")
            Catch ex As Exception
            End Try

            ImageListControlli.Images.Add(i, img)

            ' Hashtable.Add throws on a duplicate key, so this method can run only once per form.
            htIcone.Add(tipo.Tipo, i)
        Next
    End Sub

    ''' <summary>
    ''' Looks up every visible string through MultiLang by key; it must run before desnuovoelemento
    ''' and the cached tag label texts are used.
    ''' </summary>
    Private Sub Traduci()
        TestoHeatingStateTag = MultiLang("TERMOCONF038")
        TestoCoolingStateTag = MultiLang("TERMOCONF039")

        TestoTagStato = MultiLang("TERMOCONF036")
        TestoTagComando = MultiLang("TERMOCONF037")

        ' Only PAGINA_GENERICA gets the generic-page title; every other command type gets the
        ' thermostat title.
        Select Case TipoComando
            Case TipiComando.PAGINA_GENERICA
                Me.Text = MultiLang("GRAPHCONF_22")
            Case Else
                Me.Text = MultiLang("TERMOCONF001")
        End Select

        desnuovoelemento = MultiLang("TERMOCONF003")

        btnSalva.Text = MultiLang("COMUNI023")
        btnChiudi.Text = MultiLang("COMUNI010")


        gbDettagli.Text = MultiLang("TERMOCONF023")
        lblStep.Text = MultiLang("TERMOCONF022")
        lblTagCommand.Text = TestoTagComando
        lblTagStato.Text = TestoTagStato
        lblTagType.Text = MultiLang("TERMOCONF035")
        lblUM.Text = MultiLang("TERMOCONF019")
        lblValoreComandoAttivazione.Text = MultiLang("TERMOCONF018")
        lblValoreComandoDisattivazione.Text = MultiLang("TERMOCONF017")
        lblValoreStatoAttivo.Text = MultiLang("TERMOCONF016")
        lblValoreStatoDisattivo.Text = MultiLang("TERMOCONF015")
        lblValueMax.Text = MultiLang("TERMOCONF014")
        lblValueMin.Text = MultiLang("TERMOCONF013")
        lblGroup.Text = MultiLang("TERMOCONF012")
        lblDecimalPlaces.Text = MultiLang("TERMOCONF011")
        lblEtichetta.Text = MultiLang("COMUNI004")
        lblShowCommandTools.Text = MultiLang("TERMOCONF024")
        lblFattoreConversione.Text = MultiLang("TERMOCONF010")
        lblShowIn.Text = MultiLang("TERMOCONF009")
        lblGroupLabel.Text = MultiLang("TERMOCONF044")
        lblValoreStatoRiscaldamento.Text = MultiLang("TERMOCONF045")
        lblValoreStatoRaffreddamento.Text = MultiLang("TERMOCONF046")
        lblReadOnly.Text = MultiLang("TERMOCONF051")
        btnTemplate.Text = MultiLang("TERMOCONF050")

    End Sub

    ''' <summary>
    ''' The order matters: datasets and their blank rows must exist before any combo is filled,
    ''' vTipi before icons and menus, and CaricaTags comes last because selecting its first node
    ''' runs AggiornaDettaglio, which needs htTipi, htIcone and the datasets.
    ''' </summary>
    Private Sub frmTermostatoConfigura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The multi-language label button depends only on the global UseMultiLangControls flag.
        If Not UseMultiLangControls Then
            btMultiLang.Enabled = False
        Else
            btMultiLang.Enabled = True
        End If

        ' Each dataset's Tables(0) must contain id and description columns; the rest of the form
        ' indexes both by name.
        cu.readQuery("select id,description from tbl_tags", dstags_stato_analogici)
        cu.readQuery("select id,description from tbl_tags", dstags_stato_tutti)
        cu.readQuery("select id,description from tbl_tags", dstags_comando_analogici)
        cu.readQuery("select id,description from tbl_tags", dstags_comando_tutti)

        'Conseguo un elemento "vuoto", da inserire nelle combobox
        Dim nrrowtagstato_analogici As DataRow = dstags_stato_analogici.Tables(0).NewRow
        nrrowtagstato_analogici("id") = ""
        nrrowtagstato_analogici("description") = ""
        dstags_stato_analogici.Tables(0).Rows.InsertAt(nrrowtagstato_analogici, 0)

        'Conseguo un elemento "vuoto", da inserire nelle combobox
        Dim nrrowtagstato_tutti As DataRow = dstags_stato_tutti.Tables(0).NewRow
        nrrowtagstato_tutti("id") = ""
        nrrowtagstato_tutti("description") = ""
        dstags_stato_tutti.Tables(0).Rows.InsertAt(nrrowtagstato_tutti, 0)

        'Conseguo un elemento "vuoto", da inserire nelle combobox
        Dim nrrowtagcommand_analogici As DataRow = dstags_comando_analogici.Tables(0).NewRow
        nrrowtagcommand_analogici("id") = ""
        nrrowtagcommand_analogici("description") = ""
        dstags_comando_analogici.Tables(0).Rows.InsertAt(nrrowtagcommand_analogici, 0)

        'Conseguo un elemento "vuoto", da inserire nelle combobox
        Dim nrrowtagcommand_tutti As DataRow = dstags_comando_tutti.Tables(0).NewRow
        nrrowtagcommand_tutti("id") = ""
        nrrowtagcommand_tutti("description") = ""
        dstags_comando_tutti.Tables(0).Rows.InsertAt(nrrowtagcommand_tutti, 0)

        ' Thermostat mode adds TR and VA; generic mode keeps AI, AO, SP and GE, with a different
        ' description for SP.
        If TipoComando = TipiComando.TERMOSTATO Then
            vTipi.Add(New TipoOggettoGenerico("AI", MultiLang("ID_TIPTGEN01")))
            vTipi.Add(New TipoOggettoGenerico("AO", MultiLang("ID_TIPTGEN02")))
            vTipi.Add(New TipoOggettoGenerico("TR", MultiLang("ID_TIPTGEN03")))
            vTipi.Add(New TipoOggettoGenerico("SP", MultiLang("ID_TIPTGEN04")))
            vTipi.Add(New TipoOggettoGenerico("VA", MultiLang("ID_TIPTGEN05")))
            vTipi.Add(New TipoOggettoGenerico("GE", MultiLang("ID_TIPTGEN06")))
        Else
            vTipi.Add(New TipoOggettoGenerico("AI", MultiLang("ID_TIPTGEN01")))
            vTipi.Add(New TipoOggettoGenerico("AO", MultiLang("ID_TIPTGEN02")))
            vTipi.Add(New TipoOggettoGenerico("SP", MultiLang("ID_TIPTGEN07")))
            vTipi.Add(New TipoOggettoGenerico("GE", MultiLang("ID_TIPTGEN06")))
        End If
        ' Must follow the filling of vTipi, which sets the icon indices.
        CaricaIconeControlli()

        'Traduco le stringhe
        Traduci()

        ' The "Add" caption is a literal and is not translated.
        Dim mnuAmbAggiungi As New ToolStripMenuItem()
        mnuAmbAggiungi.Text = "Add"
        mnuAmbAggiungi.Name = "mnuAmbAggiungi"

        Dim index As Integer = 0
        ' For each type, index is its position in vTipi, so cmbTagType.SelectedIndex =
        ' htTipi(code) selects the matching description.
        For Each tipo As TipoOggettoGenerico In vTipi
            cmbTagType.Items.Add(tipo.Description)

            htTipi.Add(tipo.Tipo, index)

            Dim mnuAmbAggiungiAI As New ToolStripMenuItem()
            mnuAmbAggiungiAI.Text = tipo.Description
            mnuAmbAggiungiAI.Tag = tipo.Tipo
            AddHandler mnuAmbAggiungiAI.Click, AddressOf mnuAmbAggiungiClick
            mnuAmbAggiungi.DropDownItems.Add(mnuAmbAggiungiAI)
            index += 1
        Next

        mnuAmbiente.Items.Add(mnuAmbAggiungi)

        ' The three group boxes share one position and size; AggiornaDettaglio makes at most one
        ' of them visible.
        gbTemperatura.Location = New System.Drawing.Point(6, 160)
        gbGenerico.Location = New System.Drawing.Point(6, 160)
        gbGenerico.Size = gbTemperatura.Size

        gbValvole.Location = New System.Drawing.Point(6, 160)
        gbValvole.Size = gbTemperatura.Size

        ' Two entries, so PaginaVisualizzazione is expected to be 0 or 1.
        cmbShowIn.Items.Clear()
        cmbShowIn.Items.Add(MultiLang("TERMOCONF003"))
        cmbShowIn.Items.Add(MultiLang("TERMOCONF004"))

        CaricaTags()

        SplitContainer1.SplitterDistance = 300
    End Sub

    ''' <summary>
    ''' Clears nothing itself: callers must start from an empty tree, because it adds a new root and
    ''' puts every element under Nodes(0).
    ''' </summary>
    Private Sub CaricaTags(Optional ByVal DaTemplate As Boolean = False)

        If TipoComando = TipiComando.TERMOSTATO Then
            tvControlli.Nodes.Add(MultiLang("TERMOCONF001"))
        Else
            tvControlli.Nodes.Add(MultiLang("ID_TIPCMD80"))
        End If

        If Tags <> "" Then

            ' A Tags value that is not valid Base64 is left as it is and parsed as plain text.
            Try
                ' Template strings arrive already decoded, so DaTemplate skips the decode.
                If Not DaTemplate Then
                    Tags = ConvertFromBase64(Tags)
                End If
            Catch ex As Exception

            End Try

            ' Blank entries are skipped, so a trailing "|" is harmless.
            For Each tag As String In Tags.Split("|")

                If tag.Trim <> "" Then
                    Dim curTermoStato As New TreeNode
                    Dim curEtichettaWeb As String = ""
                    ' Every non-blank entry must contain ":"; the trimmed text before the first
                    ' colon is the type and the text between the first and second colon goes to
                    ' Controllo, e.g. "AI:x" gives Controllo("AI", "x").
                    Dim tmpC As Controllo = New Controllo(tag.Split(":")(0).Trim, tag.Split(":")(1))

                    curTermoStato.Text = tmpC.EtichettaWeb
                    If tmpC.Gruppo <> "" Then
                        curTermoStato.Text = "(" & tmpC.Gruppo & ") " & tmpC.EtichettaWeb
                    Else
                        curTermoStato.Text = tmpC.EtichettaWeb
                    End If
                    curTermoStato.Tag = tmpC
                    ' A type missing from htIcone yields Nothing, which becomes image 0, the root
                    ' image.
                    curTermoStato.ImageIndex = htIcone.Item(tmpC.Tipo)
                    curTermoStato.SelectedImageIndex = curTermoStato.ImageIndex

                    tvControlli.Nodes(0).Nodes.Add(curTermoStato)

                End If

            Next

            ' Only the root stays expanded, showing the flat list of elements.
            tvControlli.CollapseAll()
            tvControlli.Nodes(0).Expand()

            ' Selecting the first element fills the detail panel; with no elements nothing is
            ' selected.
            If tvControlli.Nodes(0).Nodes.Count > 0 Then
                tvControlli.SelectedNode = tvControlli.Nodes(0).Nodes(0)
            End If

        End If
    End Sub

    Private Sub tvControlli_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvControlli.AfterSelect
        AggiornaDettaglio()
    End Sub


    ''' <summary>
    ''' The min/max buttons, step and up/down fields are shown only for SP and AO elements.
    ''' </summary>
    Private Sub AbilitaCampiSP(ByVal Abilita As Boolean)
        btnMinValue.Visible = Abilita
        btnMaxValue.Visible = Abilita

        lblValueMax.Visible = Abilita
        lblValueMin.Visible = Abilita
        txtValueMax.Visible = Abilita
        txtValueMin.Visible = Abilita

        lblStep.Visible = Abilita
        txtStep.Visible = Abilita

        lblShowCommandTools.Visible = Abilita
        chkShowCommandTools.Visible = Abilita
    End Sub

    ''' <summary>
    ''' Case-insensitive linear search for an id in the named dataset, returning its row index,
    ''' which equals the combo index; with no match or an unknown table name the function ends
    ''' without Return and yields 0, the blank row, e.g. "" or an absent "T99" both give 0.
    ''' </summary>
    Private Function FindIndex(ByVal Chiave As String, ByVal Tabella As String) As Integer
        Select Case Tabella.ToUpper
            Case "dstags_comando_analogici".ToUpper
                For cnt As Integer = 0 To dstags_comando_analogici.Tables(0).Rows.Count - 1
                    If dstags_comando_analogici.Tables(0).Rows(cnt).Item("id").ToString.ToUpper = Chiave.ToUpper Then
                        Return cnt
                    End If
                Next
            Case "dstags_stato_analogici".ToUpper
                For cnt As Integer = 0 To dstags_stato_analogici.Tables(0).Rows.Count - 1
                    If dstags_stato_analogici.Tables(0).Rows(cnt).Item("id").ToString.ToUpper = Chiave.ToUpper Then
                        Return cnt
                    End If
                Next
            Case "dstags_comando_tutti".ToUpper
                For cnt As Integer = 0 To dstags_comando_tutti.Tables(0).Rows.Count - 1
                    If dstags_comando_tutti.Tables(0).Rows(cnt).Item("id").ToString.ToUpper = Chiave.ToUpper Then
                        Return cnt
                    End If
                Next
            Case "dstags_stato_tutti".ToUpper
                For cnt As Integer = 0 To dstags_stato_tutti.Tables(0).Rows.Count - 1
                    If dstags_stato_tutti.Tables(0).Rows(cnt).Item("id").ToString.ToUpper = Chiave.ToUpper Then
                        Return cnt
                    End If
                Next
        End Select
    End Function

    ''' <summary>
    ''' Adds one item per row in row order, e.g. id "12" with description "Room" becomes "12 -
    ''' Room", and the blank row becomes "", so item and row indices stay equal.
    ''' </summary>
    Private Sub RiempiCombo(ByRef Tabella As DataTable, ByRef ComboBox As ComboBox)
        For Each item As DataRow In Tabella.Rows
            If item("id") <> "" Then
                ComboBox.Items.Add(item("id") & " - " & item("description"))
            Else
                ComboBox.Items.Add("")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hides every type-specific panel, then shows and fills only the panels for the selected
    ''' element's type; each combo is refilled and tagged with its dataset name so PropertyChanged
    ''' and FindIndex read the same table.
    ''' </summary>
    Private Sub AggiornaDettaglio()

        AggiornamentoDettagli = True
        ' The root has no Controllo, so the whole detail box is hidden for it.
        If IsNothing(tvControlli.SelectedNode.Parent) Then
            gbDettagli.Visible = False
            Exit Sub
        Else
            gbDettagli.Visible = True
        End If

        gbValvole.Visible = False
        gbTemperatura.Visible = False
        gbGenerico.Visible = False
        lblTagCommand.Visible = False
        cmbTagCommand.Visible = False

        lblShowIn.Visible = True
        cmbShowIn.Visible = True

        If Not IsNothing(tvControlli.SelectedNode.Parent) Then
            ' Restores the label texts a previous VA selection may have changed.
            lblTagStato.Text = TestoTagStato
            lblTagCommand.Text = TestoTagComando
            Dim currentControl As Controllo = tvControlli.SelectedNode.Tag

            cmbTagType.SelectedIndex = Integer.Parse(htTipi(currentControl.Tipo))
            Select Case currentControl.Tipo.ToUpper
                ' TR and AI use only a status tag from the analog status set; the command combo
                ' stays hidden.
                Case "TR", "AI"

                    cmbTagStato.DataSource = Nothing
                    cmbTagStato.Items.Clear()
                    cmbTagStato.Tag = "dstags_stato_analogici"
                    RiempiCombo(dstags_stato_analogici.Tables(0), cmbTagStato)
                    gbTemperatura.Visible = True

                    AbilitaCampiSP(False)

                    txtUM.Text = currentControl.UM
                    txtFattoreConversione.Text = currentControl.Conversione
                    cmbDecimalPlaces.Text = currentControl.Decimali
                    txtEtichetta.Text = currentControl.EtichettaWeb
                    cmbShowIn.SelectedIndex = currentControl.PaginaVisualizzazione


                    cmbTagStato.SelectedIndex = FindIndex(currentControl.TagStato, cmbTagStato.Tag)


                ' SP and AO use status and command tags and also show min, max, step and the
                ' up/down option.
                Case "SP", "AO"
                    cmbTagStato.DataSource = Nothing
                    cmbTagStato.Items.Clear()
                    cmbTagStato.Tag = "dstags_stato_analogici"
                    RiempiCombo(dstags_stato_analogici.Tables(0), cmbTagStato)

                    cmbTagCommand.DataSource = Nothing
                    cmbTagCommand.Items.Clear()
                    cmbTagCommand.Tag = "dstags_comando_analogici"
                    RiempiCombo(dstags_comando_analogici.Tables(0), cmbTagCommand)

                    gbTemperatura.Visible = True

                    lblTagCommand.Visible = True
                    cmbTagCommand.Visible = True
                    lblTagStato.Visible = True
                    cmbTagStato.Visible = True

                    AbilitaCampiSP(True)


                    txtUM.Text = currentControl.UM
                    txtFattoreConversione.Text = currentControl.Conversione
                    cmbDecimalPlaces.Text = currentControl.Decimali
                    txtEtichetta.Text = currentControl.EtichettaWeb
                    cmbShowIn.SelectedIndex = currentControl.PaginaVisualizzazione

                    cmbTagStato.SelectedIndex = FindIndex(currentControl.TagStato, cmbTagStato.Tag)
                    cmbTagCommand.SelectedIndex = FindIndex(currentControl.TagComando, cmbTagCommand.Tag)

                    txtStep.Text = currentControl.StepVariazione
                    txtValueMin.Text = currentControl.ValoreMIN
                    txtValueMax.Text = currentControl.ValoreMAX

                    chkShowCommandTools.Checked = IIf(currentControl.UPDown = 1, True, False)

                ' GE uses the full tag sets, the generic box, the group fields and the four
                ' activation and state values.
                Case "GE"
                    cmbTagStato.DataSource = Nothing
                    cmbTagStato.Items.Clear()
                    cmbTagStato.Tag = "dstags_stato_tutti"
                    RiempiCombo(dstags_stato_tutti.Tables(0), cmbTagStato)

                    cmbTagCommand.DataSource = Nothing
                    cmbTagCommand.Items.Clear()
                    cmbTagCommand.Tag = "dstags_comando_tutti"
                    RiempiCombo(dstags_comando_tutti.Tables(0), cmbTagCommand)

                    gbGenerico.Visible = True

                    lblTagCommand.Visible = True
                    cmbTagCommand.Visible = True
                    lblTagStato.Visible = True
                    cmbTagStato.Visible = True

                    AbilitaCampiSP(False)


                    txtEtichetta.Text = currentControl.EtichettaWeb
                    txtGroup.Text = currentControl.Gruppo
                    txtGroupLabel.Text = currentControl.GruppoLabel
                    cmbShowIn.SelectedIndex = currentControl.PaginaVisualizzazione

                    cmbTagStato.SelectedIndex = FindIndex(currentControl.TagStato, cmbTagStato.Tag)
                    cmbTagCommand.SelectedIndex = FindIndex(currentControl.TagComando, cmbTagCommand.Tag)

                    txtValoreComandoAttivazione.Text = currentControl.ValoreComandoAttivazione
                    txtValoreComandoDisattivazione.Text = currentControl.ValoreComandoDisattivazione
                    txtValoreStatoAttivo.Text = currentControl.ValoreStatoAttivo
                    txtValoreStatoInattivo.Text = currentControl.ValoreStatoDisattivo

                    chkReadOnly.Checked = IIf(currentControl.SolaLettura = 1, True, False)

                    ' Runs after txtGroup and txtEtichetta are filled, so node text and field
                    ' visibility match the stored group.
                    AggiornaVariabiliGruppo()
                ' VA hides the Show In choice and reuses the two tag combos for the heating and
                ' cooling tags.
                Case "VA"
                    lblShowIn.Visible = False
                    cmbShowIn.Visible = False

                    lblTagStato.Text = TestoHeatingStateTag
                    lblTagCommand.Text = TestoCoolingStateTag

                    cmbTagStato.DataSource = Nothing
                    cmbTagStato.Items.Clear()
                    cmbTagStato.Tag = "dstags_stato_tutti"
                    RiempiCombo(dstags_stato_tutti.Tables(0), cmbTagStato)

                    cmbTagCommand.DataSource = Nothing
                    cmbTagCommand.Items.Clear()
                    cmbTagCommand.Tag = "dstags_comando_tutti"
                    RiempiCombo(dstags_comando_tutti.Tables(0), cmbTagCommand)

                    gbGenerico.Visible = False
                    gbValvole.Visible = True

                    lblTagCommand.Visible = True
                    cmbTagCommand.Visible = True
                    lblTagStato.Visible = True
                    cmbTagStato.Visible = True
                    txtEtichetta.Text = currentControl.EtichettaWeb
                    cmbShowIn.SelectedIndex = currentControl.PaginaVisualizzazione

                    ' FindIndex gives 0 when the stored tag is absent, leaving the blank entry
                    ' selected.
                    cmbTagStato.SelectedIndex = FindIndex(currentControl.VATagRiscaldamento, cmbTagStato.Tag)
                    cmbTagCommand.SelectedIndex = FindIndex(currentControl.VATagRaffreddamento, cmbTagCommand.Tag)


                    txtValoreStatoRiscaldamento.Text = currentControl.VAValoreRiscaldamento
                    txtValoreStatoRaffreddamento.Text = currentControl.VAValoreRaffreddamento
            End Select
        End If

        ' From here on, control changes are user edits again and go to PropertyChanged.
        AggiornamentoDettagli = False
    End Sub

    ''' <summary>
    ''' A non-blank group prefixes the node text and hides the deactivation fields, e.g. group
    ''' "Zone1" and label "Pump" give "(Zone1) Pump"; a blank or whitespace-only group shows the
    ''' label alone and the fields again.
    ''' </summary>
    Private Sub AggiornaVariabiliGruppo()
        If txtGroup.Text.Trim <> "" Then
            tvControlli.SelectedNode.Text = "(" & txtGroup.Text & ") " & txtEtichetta.Text
            lblValoreComandoDisattivazione.Visible = False
            lblValoreStatoDisattivo.Visible = False
            txtValoreComandoDisattivazione.Visible = False
            txtValoreStatoInattivo.Visible = False
        Else
            tvControlli.SelectedNode.Text = txtEtichetta.Text
            lblValoreComandoDisattivazione.Visible = True
            lblValoreStatoDisattivo.Visible = True
            txtValoreComandoDisattivazione.Visible = True
            txtValoreStatoInattivo.Visible = True
        End If
    End Sub

    Private Sub btnSalva_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        SalvaDati()
    End Sub

    ''' <summary>
    ''' Stops at the first element whose CheckData is false and selects it so its details are shown;
    ''' any exception also returns False, so SalvaDati does nothing.
    ''' </summary>
    Private Function ControllaCampi() As Boolean
        Try
            For Each tnode As TreeNode In tvControlli.Nodes(0).Nodes
                If Not CType(tnode.Tag, Controllo).CheckData Then
                    tvControlli.SelectedNode = tnode
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' UTF-8 then Base64, the inverse of ConvertFromBase64, which CaricaTags uses on load.
    ''' </summary>
    Private Function ConvertToBase64(ByVal Stringa As String) As String
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(Stringa)
        Return System.Convert.ToBase64String(bytes)
    End Function

    Private Function ConvertFromBase64(ByVal Stringa As String) As String
        Dim bytes() As Byte = Convert.FromBase64String(Stringa)
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function

    ''' <summary>
    ''' Each element is serialized with its 1-based position in the tree and the results are joined
    ''' with "|", e.g. two nodes give "s1|s2|", cut to "s1|s2" before encoding; an empty tree stores
    ''' "".
    ''' </summary>
    Private Sub SalvaDati()
        If ControllaCampi() Then
            Dim separatore As String = "|"
            Dim valore As String = ""

            Dim contatore As Integer = 1

            For Each tnode As TreeNode In tvControlli.Nodes(0).Nodes
                valore &= CType(tnode.Tag, Controllo).GetString(contatore.ToString) & separatore
                contatore += 1
            Next

            If valore <> "" Then
                ' Removes the trailing separator added after the last element.
                valore = valore.Substring(0, valore.Length - 1)
                Try
                    valore = ConvertToBase64(valore)
                Catch ex As Exception

                End Try
            End If

            Tags = valore

            ' Cleared before Close so FormClosing does not ask again.
            HasModified = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Tags is not written here; FormClosing still asks for confirmation while changes are unsaved.
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves a node by inserting a copy that shares the same Controllo before the target and then
    ''' removing the source, e.g. A,B,C with C dropped on A gives C,A,B, while A dropped on C gives
    ''' B,A,C.
    ''' </summary>
    Private Sub tvControlli_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvControlli.DragDrop
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) = True Then
            Dim SourceNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode", True), TreeNode)

            Dim nNode As New TreeNode

            nNode.Text = SourceNode.Text
            nNode.ImageIndex = SourceNode.ImageIndex
            nNode.SelectedImageIndex = nNode.ImageIndex
            nNode.Tag = SourceNode.Tag

            SelectedDropNode.Parent.Nodes.Insert(SelectedDropNode.Index, nNode)

            SourceNode.Remove()

            HasModified = True
        End If
    End Sub

    ''' <summary>
    ''' Only a drag that starts from an element, not the root, gets an initial effect; DragOver
    ''' replaces it on each move.
    ''' </summary>
    Private Sub tvControlli_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvControlli.DragEnter
        If Not IsNothing(sender.SelectedNode.Parent) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Allows a Move only while the cursor is over an element node, so DragDrop always has a target
    ''' with a parent.
    ''' </summary>
    Private Sub tvControlli_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvControlli.DragOver

        e.Effect = DragDropEffects.None
        sender.Cursor = Cursors.Default

        'We need to check if the cursor position is located on a certain node
        'We have to convert the position, expressed in absolute screen coordinates to a relative position, using the PointToClient
        Dim DropPosition As Point = sender.PointToClient(Cursor.Position)
        SelectedDropNode = sender.GetNodeAt(DropPosition)

        If Not SelectedDropNode Is Nothing AndAlso Not SelectedDropNode.Parent Is Nothing Then
            'The cursor is located on an existing node
            e.Effect = DragDropEffects.Move
        End If

    End Sub

    ''' <summary>
    ''' Relies on MouseDown having selected the node under the cursor before the drag starts.
    ''' </summary>
    Private Sub tvControlli_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvControlli.ItemDrag
        If Not IsNothing(sender.SelectedNode.Parent) Then
            sender.DoDragDrop(e.Item, DragDropEffects.Move)
        End If

    End Sub

    ''' <summary>
    ''' The node under the pointer becomes the selection, or nothing over empty space, so the menu's
    ''' Delete acts on what was clicked.
    ''' </summary>
    Private Sub tvControlli_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvControlli.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            tvControlli.SelectedNode = tvControlli.GetNodeAt(e.Location)
            mnuAmbiente.Show(CType(sender, Control), e.Location)
        End If
    End Sub

    ''' <summary>
    ''' On the root, after confirmation, every element is removed; on an element only that node is
    ''' removed; with no selection a message is shown.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        If Not IsNothing(tvControlli.SelectedNode) Then
            If IsNothing(tvControlli.SelectedNode.Parent) Then
                If MsgBox(MultiLang("TERMOCONF005"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' Removes from the last index down so removals do not shift the indices still
                    ' to visit.
                    For i As Integer = tvControlli.Nodes(0).Nodes.Count - 1 To 0 Step -1
                        tvControlli.Nodes(0).Nodes(i).Remove()
                    Next
                    HasModified = True
                End If
            Else
                If MsgBox(MultiLang("TERMOCONF006"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    tvControlli.SelectedNode.Remove()
                    HasModified = True
                End If
            End If
        Else
            MsgBox(MultiLang("TERMOCONF007"), MsgBoxStyle.Exclamation)
        End If
    End Sub


    ''' <summary>
    ''' These handlers all forward to PropertyChanged, which tells the controls apart by Name.
    ''' </summary>
    Private Sub txtEtichetta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEtichetta.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub cmbShowIn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbShowIn.SelectedIndexChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub cmbTagStato_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTagStato.SelectedIndexChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub cmbTagCommand_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTagCommand.SelectedIndexChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtUM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUM.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtFattoreConversione_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFattoreConversione.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub cmbDecimalPlaces_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDecimalPlaces.SelectedIndexChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValueMin_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValueMin.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValueMax_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValueMax.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtStep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStep.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub chkShowCommandTools_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCommandTools.CheckedChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtGroup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValoreStatoAttivo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValoreStatoAttivo.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValoreComandoAttivazione_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValoreComandoAttivazione.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValoreStatoInattivo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValoreStatoInattivo.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValoreComandoDisattivazione_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValoreComandoDisattivazione.TextChanged
        PropertyChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Every button press selects the node under the cursor, which ItemDrag and the context menu
    ''' then use.
    ''' </summary>
    Private Sub tvControlli_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvControlli.MouseDown
        Dim DropPosition As Point = sender.PointToClient(Cursor.Position)
        tvControlli.SelectedNode = sender.GetNodeAt(DropPosition)
    End Sub

    Private Sub mnuAmbiente_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAmbiente.Opening

    End Sub


    ''' <summary>
    ''' Serializes the list in plain form with GetString(…, True), keeping the trailing "|", and
    ''' hands it to the template dialog; on OK the returned string replaces Tags and the tree is
    ''' rebuilt without Base64 decoding.
    ''' </summary>
    Private Sub btnTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplate.Click
        Dim sTags As String = ""

        Dim contatore As Integer = 1

        For Each tnode As TreeNode In tvControlli.Nodes(0).Nodes
            sTags &= CType(tnode.Tag, Controllo).GetString(contatore.ToString, True) & "|"
            contatore += 1
        Next
        Dim frmTMP As New TermoTemplates(TipoComando)
        frmTMP.StringaTermo = sTags

        If frmTMP.ShowDialog = Windows.Forms.DialogResult.OK Then
            Tags = frmTMP.StringaTermo
            ' The tree is emptied first because CaricaTags always adds a new root.
            tvControlli.Nodes.Clear()
            CaricaTags(True)
        End If
    End Sub

    Private Sub txtGroupLabel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroupLabel.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValoreStatoRiscaldamento_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValoreStatoRiscaldamento.TextChanged
        PropertyChanged(sender, e)
    End Sub

    Private Sub txtValoreStatoRaffreddamento_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValoreStatoRaffreddamento.TextChanged
        PropertyChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The dialog gets the current text, the full tag dataset and the label; the returned text goes
    ''' into txtValueMin, whose TextChanged stores it in ValoreMIN.
    ''' </summary>
    Private Sub btnMinValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMinValue.Click
        Dim fMinMaxTC As New TermoConfMinMaxValues(txtValueMin.Text, dstags_stato_tutti, lblValueMin.Text)

        If fMinMaxTC.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtValueMin.Text = fMinMaxTC.StringaConf
        End If
    End Sub

    ''' <summary>
    ''' Same as the minimum button, but the result goes to ValoreMAX.
    ''' </summary>
    Private Sub btnMaxValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaxValue.Click
        Dim fMinMaxTC As New TermoConfMinMaxValues(txtValueMax.Text, dstags_stato_tutti, lblValueMax.Text)

        If fMinMaxTC.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtValueMax.Text = fMinMaxTC.StringaConf
        End If
    End Sub

    Private Sub chkReadOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReadOnly.CheckedChanged
        PropertyChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Edits the element's label in each language, with the label box's MaxLength as the length
    ''' limit; the pairs are Dsc to EtichettaWeb, Dsc1 IT, Dsc2 EN, Dsc4 ES, Dsc7 RU and Dsc8 DE.
    ''' </summary>
    Private Sub btMultiLang_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMultiLang.Click
        Dim fMultLang As New MultiLangDesc(txtEtichetta.MaxLength)

        If Not IsNothing(tvControlli.SelectedNode.Parent) Then
            Dim currentControl As Controllo = tvControlli.SelectedNode.Tag

            fMultLang.Dsc = currentControl.EtichettaWeb
            fMultLang.Dsc1 = currentControl.EtichettaWeb_IT
            fMultLang.Dsc2 = currentControl.EtichettaWeb_EN
            fMultLang.Dsc4 = currentControl.EtichettaWeb_ES
            fMultLang.Dsc7 = currentControl.EtichettaWeb_RU
            fMultLang.Dsc8 = currentControl.EtichettaWeb_DE

            Dim r As DialogResult = fMultLang.ShowDialog()

            ' Any result other than Cancel is accepted; setting txtEtichetta.Text also runs
            ' PropertyChanged, which updates the node text.
            If Not r = Windows.Forms.DialogResult.Cancel Then
                txtEtichetta.Text = fMultLang.Dsc
                currentControl.EtichettaWeb = fMultLang.Dsc
                currentControl.EtichettaWeb_IT = fMultLang.Dsc1
                currentControl.EtichettaWeb_EN = fMultLang.Dsc2
                currentControl.EtichettaWeb_ES = fMultLang.Dsc4
                currentControl.EtichettaWeb_RU = fMultLang.Dsc7
                currentControl.EtichettaWeb_DE = fMultLang.Dsc8
            End If
        End If
    End Sub
End Class
