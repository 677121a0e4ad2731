' Maintains the list of environments and the controls placed in each one, using two Spread grids:
' GAmbienti has one row per environment, and GDettaglio shows the controls of the environment
' whose row is active. CaricaDatiForm runs as the DoWork handler of the shared background worker
' and reads the lookup tables. It then has the UI thread run CaricaDati, which builds one
' in-memory DataTable per environment row in dspunti and fills those tables from tbl_menu and
' tbl_ListaControlli. Edits in the detail grid are copied back into the active environment's table
' by AggiornaMatrice, except while LoadingData is raised. SalvaDati validates through
' controlladati and rewrites both database tables inside a single transaction.
Imports FarPoint.Win.Spread
Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType

Public Class Ambienti
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Running counter that gives each detail row a form-local id. CaricaDati resets it to zero and
    ''' increments it once per loaded control, and AggiornaIdDettaglio increments it for each new
    ''' grid row. Ids are therefore distinct across all environments within one load. They link grid
    ''' rows to DataRows and are not database keys.
    ''' </summary>
    Private iddettaglio As Integer = 0
    ''' <summary>
    ''' Six-row string matrix with one column per loaded control: environment id, control type,
    ''' description, position, tag and icon minus one. CaricaDati grows it with ReDim Preserve.
    ''' </summary>
    Private m_Punti(,) As String = New String(5, 0) {}
    ''' <summary>
    ''' Sizes used to pre-fill the grids. GAmbienti always gets MaxNumeroAmbienti rows. The detail
    ''' grid gets MaxControlliPerAmbiente rows, or more when an environment's table holds more
    ''' controls.
    ''' </summary>
    Private MaxNumeroAmbienti As Integer = Globale.MaxAmbienti
    Private MaxControlliPerAmbiente As Integer = Globale.MaxElementiPerAmbiente
    ''' <summary>
    ''' One DataTable per environment row, named "T" plus that row's Contatore value (T0, T1, ...).
    ''' Each table is the working copy of one environment's controls. The detail grid is loaded from
    ''' it, edits are written back into it, and SalvaPagine saves it.
    ''' </summary>
    Private dspunti As DataSet = New DataSet
    ''' <summary>
    ''' Raised while the code fills the grids itself. While it is True, AggiornaMatrice returns
    ''' right after assigning an id, so grid events raised by the loading code do not overwrite
    ''' dspunti.
    ''' </summary>
    Private LoadingData As Boolean = False
    Private dsTipiAmbiente As DataSet = New DataSet     'contiene i tipi di ambiente presensta nella tabella tipiambiente del db di configurazione
    Private dsTipiControllo As DataSet = New DataSet    'contiene la tabella tipicontrolli

    ''' <summary>
    ''' AmbientiTipo and ControlliTipo hold translated captions in the same order as the rows of
    ''' dsTipiAmbiente and dsTipiControllo. Because of this, a combo index chosen in a grid is also
    ''' the row index in the matching DataSet.
    ''' </summary>
    Private AmbientiTipo() As String                    'Array dei tipi di ambienti
    Private ControlliTipo() As String                   'array dei tipi di controllo 

    Private dsRelazioni As New DataSet                  'tabella usata per la configurazione delle combo Tipi comando/tipi tag
    Private stile As New Stile
    ''' <summary>
    ''' Dirty flag checked by Ambienti_FormClosing. Many handlers set it. It is cleared at the end
    ''' of CaricaDatiForm and after a save that succeeds.
    ''' </summary>
    Private DatiModificati As Boolean = False
    ''' <summary>
    ''' Column indexes of the detail grid. Several methods use literal indexes that match these
    ''' values: 1 Icona, 2 Controllo, 3 Nome, 5 Posizione, 6 Comando, 7 Tag and 9 ID. Renumbering
    ''' this enum therefore means updating those literals as well.
    ''' </summary>
    Private Enum PuntiCol
        IDcontrollo = 0
        Icona = 1
        Controllo = 2
        Nome = 3
        MultiLangButton = 4
        Posizione = 5
        Comando = 6
        Tag = 7
        PulsanteTag = 8
        ID = 9
        ElencoTags = 10
        ElencoComandi = 11
        TipoTag = 12
        FlagScenari = 13
        RichiediPassword = 14
        NascondiWeb = 15
        Dsc1 = 16
        Dsc2 = 17
        Dsc4 = 18
        Dsc7 = 19
        Dsc8 = 20
    End Enum

    ''' <summary>
    ''' Column indexes of the environments grid. Column 0 has no member; AggiornaIconaAmbienti puts
    ''' the environment icon there. RigaVuota and RigaValida test the literal columns 1, 2, 3 and 5,
    ''' which are TipoAmbiente, IDAmbiente, Nome and Posizione.
    ''' </summary>
    Private Enum AmbientiCol
        TipoAmbiente = 1
        IDAmbiente = 2
        Nome = 3
        MultiLangButton = 4
        Posizione = 5
        ''' <summary>
        ''' Holds the index each row had when CaricaDati built the grid. The value moves with the
        ''' row's cells when rows are removed or sorted, so this column, not the visible row index,
        ''' selects the row's table in dspunti.
        ''' </summary>
        Contatore = 6
        Scenari = 7
        NascondiWeb = 8
        Dsc1 = 9
        Dsc2 = 10
        Dsc4 = 11
        Dsc7 = 12
        Dsc8 = 13
    End Enum

    ''' <summary>
    ''' Converts between tag ids and the descriptions shown in the Tag column. It is created in
    ''' CaricaDatiForm before CaricaDati runs, because AggiornaDettaglio needs it.
    ''' </summary>
    Private TD As TagDescription
    ''' <summary>
    ''' Maps a control type id, as a string, to its icona value from tbl_tipicontrollo. SalvaPagine
    ''' uses it to fill IconaGUI and falls back to 1 when the id is missing.
    ''' </summary>
    Private htIcons As New Hashtable
    ''' <summary>
    ''' Cache from SQL text to result DataSet, shared by AggiornaTipoTag, PuntiAggiornaTags and
    ''' PuntiAggiornaTipi. The same query string reuses its first result, and nothing in this form
    ''' clears the cache. Database changes made after the first lookup are therefore not seen while
    ''' the form exists.
    ''' </summary>
    Private htQueryTmp As New Hashtable

#End Region

    ''' <summary>
    ''' A row counts as empty when the type, id, name and position cells all have empty text. A
    ''' single filled cell makes it non-empty.
    ''' </summary>
    Private Function RigaVuota(ByVal riga As Integer) As Boolean
        With GAmbienti.ActiveSheet
            If .Cells(riga, 1).Text <> "" Then Return False
            If .Cells(riga, 2).Text <> "" Then Return False
            If .Cells(riga, 3).Text <> "" Then Return False
            If .Cells(riga, 5).Text <> "" Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Detail-grid counterpart of RigaVuota. It checks IDcontrollo, Nome, Posizione, FlagScenari
    ''' and NascondiWeb, and any one non-empty text marks the row as used.
    ''' </summary>
    Private Function RigaVuotaDettaglio(ByVal riga As Integer) As Boolean
        With GDettaglio.ActiveSheet
            If .Cells(riga, PuntiCol.IDcontrollo).Text <> "" Then Return False
            If .Cells(riga, PuntiCol.Nome).Text <> "" Then Return False
            If .Cells(riga, PuntiCol.Posizione).Text <> "" Then Return False
            If .Cells(riga, PuntiCol.FlagScenari).Text <> "" Then Return False
            If .Cells(riga, PuntiCol.NascondiWeb).Text <> "" Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Judges a stored control only by TipoElemento: DBNull, the text "-1" or an empty string all
    ''' mean empty. SalvaPagine and controlladati skip empty rows, so a control that has no resolved
    ''' command is neither saved nor validated.
    ''' </summary>
    Private Function RigaDiDatasetVuotaDettaglio(ByVal riga As DataRow) As Boolean
        If IsDBNull(riga.Item("TipoElemento")) Then Return True
        If riga.Item("TipoElemento").ToString = "-1" Then Return True
        If riga.Item("TipoElemento").ToString <> "" Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Stricter than the negation of RigaVuota: all four key cells must be filled. controlladati
    ''' uses this to reject environment rows that are only partly filled.
    ''' </summary>
    Private Function RigaValida(ByVal riga As Integer) As Boolean
        With GAmbienti.ActiveSheet
            If .Cells(riga, 1).Text = "" Then Return False
            If .Cells(riga, 2).Text = "" Then Return False
            If .Cells(riga, 3).Text = "" Then Return False
            If .Cells(riga, 5).Text = "" Then Return False
        End With
        Return True
    End Function


    ''' <summary>
    ''' Disables the detail grid when the given environment row is empty, so controls cannot be
    ''' added to an environment that does not exist yet.
    ''' </summary>
    Private Sub AbilitaGrigliaDettaglio(ByVal riga As Integer)

        'verfica se la riga di più alto livello è piena altrimenti disabilita Gdettaglio
        If RigaVuota(riga) Then
            GDettaglio.Enabled = False
        Else
            GDettaglio.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Linear search that turns a control type id into its row index in dsTipiControllo, which is
    ''' also its index in the Controllo combo. If the id is not in the filtered list built by
    ''' CaricaDatiForm, a message is shown and the function reaches its end without Return, so it
    ''' yields the Integer default 0.
    ''' </summary>
    Private Function TrovaControllo(ByVal idtipocontrollo As Integer) As Integer
        Dim i As Integer
        For i = 0 To dsTipiControllo.Tables(0).Rows.Count - 1
            If dsTipiControllo.Tables(0).Rows(i).Item("id") = idtipocontrollo Then Return i
        Next

        MsgBox(Globale.Traduci("ID_MSGAMB0027", idtipocontrollo), MsgBoxStyle.Critical)
    End Function

    ''' <summary>
    ''' Rebuilds the detail grid from the dspunti table of environment row Riga. It clears and
    ''' resizes the grid and reinstalls the control-type combo. Then, for each stored control, it
    ''' selects the type, rebuilds the command and tag cells, and copies the stored fields. When
    ''' doevents is True, Application.DoEvents runs between steps so the window keeps repainting
    ''' during long loads.
    ''' </summary>
    Private Sub AggiornaDettaglio(ByVal Riga As Integer, ByVal doevents As Boolean)
        If doevents Then Application.DoEvents()
        DatiModificati = True
        Dim i As Integer
        LoadingData = True 'Blocca gli eventi della griglia dettaglio mentre si carica il dataset
        ' Setting the row count to zero first discards the values and per-cell types left by the
        ' previously shown environment.
        GDettaglio.ActiveSheet.Rows.Count = 0
        Dim cmb As ComboBoxCellType

        Dim TestoErrore As String
        Dim riga1 As System.Data.DataRow


        ' Example: with MaxControlliPerAmbiente 30, a table of 12 rows gives a 30-row grid and a
        ' table of 35 rows gives 35. Every stored control thus has a grid row at the same index as
        ' its DataRow.
        Dim RigheDataset = dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.Contatore).Text).Rows.Count
        If RigheDataset > MaxControlliPerAmbiente Then
            GDettaglio.ActiveSheet.Rows.Count = RigheDataset
        Else
            GDettaglio.ActiveSheet.Rows.Count = MaxControlliPerAmbiente
        End If
        cmb = New ComboBoxCellType
        ' EditorValue.Index makes the cell Value the selected item's index. TrovaControllo,
        ' AggiornaMatrice and PuntiAggiornaTipi depend on this to index rows of dsTipiControllo.
        cmb.EditorValue = EditorValue.Index
        cmb.Items = ControlliTipo
        GDettaglio.ActiveSheet.Columns(PuntiCol.Controllo).CellType = cmb

        AbilitaGrigliaDettaglio(Riga)
        If doevents Then Application.DoEvents()
        TestoErrore = ""
        Try
            With dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.Contatore).Text)
                For i = 0 To RigheDataset - 1
                    If doevents Then Application.DoEvents()
                    ' Records which stored control is being processed, so the Catch block can name
                    ' the row that failed.
                    TestoErrore = "Riga " & i & ", " & .Rows(i).Item("Nome") & ": " & vbCr & vbLf
                    ' Rows with no Icona, such as those AggiornaIdDettaglio adds before a full
                    ' edit, are left as blank grid rows.
                    If .Rows(i).Item("Icona").ToString <> "" Then
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.IDcontrollo).Value = .Rows(i).Item("IDControllo")

                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.ID).Value = .Rows(i).Item("id")

                        ' Order matters here. The control combo is set first. AggiornaIconePunti
                        ' and PuntiAggiornaTipi then build the command combo and ElencoComandi for
                        ' that type. Only after that can TrovaIndiceComando map the stored
                        ' TipoElemento to a combo index, and AggiornaTipoTag configure the tag
                        ' cell for that command.
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.Controllo).Value = TrovaControllo(Integer.Parse(.Rows(i).Item("Icona").ToString))

                        AggiornaIconePunti(i)
                        PuntiAggiornaTipi(i)

                        ' TipoElemento holds a command id. It must be turned back into a position
                        ' in the freshly built ElencoComandi list, because the combo works by
                        ' index.
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.Comando).Value = TrovaIndiceComando(i, .Rows(i).Item("TipoElemento"))
                        AggiornaTipoTag(i)

                        ' These fields are copied after the combo setup, so the stored values
                        ' replace the defaults written by the helpers above. This includes the
                        ' Posizione that AggiornaIconePunti suggests.
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.Nome).Text = .Rows(i).Item("Nome")
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.Posizione).Text = .Rows(i).Item("Posizione")
                        ' The Tag column shows descriptions, so the stored id is converted to text
                        ' here. AggiornaMatrice does the reverse with TagIDByDescription.
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.Tag).Text = TD.TagDescriptionByID(.Rows(i).Item("Tag"))
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.ID).Text = .Rows(i).Item("Id")
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.ElencoTags).Text = .Rows(i).Item("ElencoTags")

                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.FlagScenari).Value = .Rows(i).Item("FlagScenari")
                        GDettaglio.ActiveSheet.Cells(i, PuntiCol.RichiediPassword).Value = .Rows(i).Item("RequirePassword")

                        ' When NascondiInWeb is DBNull the cell is left as the fresh grid row has
                        ' it. Otherwise both Boolean values and "True"/"False" text compare
                        ' correctly with True.
                        If Not IsDBNull(.Rows(i).Item("NascondiInWeb")) Then
                            If .Rows(i).Item("NascondiInWeb") = True Then
                                GDettaglio.ActiveSheet.Cells(i, PuntiCol.NascondiWeb).Value = True
                            Else
                                GDettaglio.ActiveSheet.Cells(i, PuntiCol.NascondiWeb).Value = False
                            End If
                        End If

                        If Globale.UseMultiLangControls Then
                            GDettaglio.ActiveSheet.Cells(i, PuntiCol.Dsc1).Text = .Rows(i).Item("DSC1")
                            GDettaglio.ActiveSheet.Cells(i, PuntiCol.Dsc2).Text = .Rows(i).Item("DSC2")
                            GDettaglio.ActiveSheet.Cells(i, PuntiCol.Dsc4).Text = .Rows(i).Item("DSC4")
                            GDettaglio.ActiveSheet.Cells(i, PuntiCol.Dsc7).Text = .Rows(i).Item("DSC7")
                            GDettaglio.ActiveSheet.Cells(i, PuntiCol.Dsc8).Text = .Rows(i).Item("DSC8")
                        End If

                    End If
                    If doevents Then Application.DoEvents()
                Next
            End With

            ' LoadingData must be lowered on both paths. If it stayed True, AggiornaMatrice would
            ' ignore every later edit in the detail grid.
            LoadingData = False 'ripristina il normale funzionamento degli eventi sulla griglia
            If doevents Then Application.DoEvents()

        Catch ex As Exception
            LoadingData = False 'ripristina il normale funzionamento degli eventi sulla griglia
            MsgBox(TestoErrore & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' The multi-language button opens MultiLangDesc on the active row's name and its five
    ''' translated descriptions, passing the MaxLength of the Nome column. Values are written back
    ''' for any result other than Cancel. The Nome column's cell type must be a TextCellType for the
    ''' DirectCast to work.
    ''' </summary>
    Private Sub GAmbienti_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GAmbienti.ButtonClicked
        If e.Column = AmbientiCol.MultiLangButton Then
            Dim CurrentRow As Integer = GAmbienti.ActiveSheet.ActiveRowIndex
            Dim ctrl As TextCellType = DirectCast(GAmbienti.ActiveSheet.Columns(AmbientiCol.Nome).CellType, TextCellType)
            Dim F As New MultiLangDesc(ctrl.MaxLength)
            F.Dsc = GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Nome).Text
            F.Dsc1 = GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc1).Text
            F.Dsc2 = GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc2).Text
            F.Dsc4 = GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc4).Text
            F.Dsc7 = GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc7).Text
            F.Dsc8 = GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc8).Text
            Dim R As DialogResult = F.ShowDialog
            If R <> Windows.Forms.DialogResult.Cancel Then
                GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Nome).Text = F.Dsc
                GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc1).Text = F.Dsc1
                GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc2).Text = F.Dsc2
                GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc4).Text = F.Dsc4
                GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc7).Text = F.Dsc7
                GAmbienti.ActiveSheet.Cells(CurrentRow, AmbientiCol.Dsc8).Text = F.Dsc8
            End If
        End If
    End Sub


    ''' <summary>
    ''' Choosing an environment type refreshes the row's icon and the detail-grid state. For a new
    ''' row, AggiornaIconaAmbienti also fills in an id and a position.
    ''' </summary>
    Private Sub GAmbienti_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GAmbienti.ComboSelChange
        If e.Column = AmbientiCol.TipoAmbiente Then
            AggiornaIconaAmbienti(e.Row)
        End If
    End Sub

    ''' <summary>
    ''' Closing is cancelled when there are unsaved changes and the user answers No. It is also
    ''' cancelled whenever the MDI parent is the one closing, so the parent's shutdown does not
    ''' close this form.
    ''' </summary>
    Private Sub Ambienti_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DatiModificati Then
            If MsgBox(Globale.Traduci("ID_MSGAMB0026"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If

        If e.CloseReason = CloseReason.MdiFormClosing Then
            e.Cancel = True
        End If

    End Sub


    Private Sub Ambienti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub Ambienti_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub

    ''' <summary>
    ''' Loading starts only once the form is visible. The shared worker is reset, and CaricaDatiForm
    ''' is attached as its DoWork handler before Globale.WaitStart is called.
    ''' </summary>
    Private Sub Ambienti_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Globale.WorkerReset()
        AddHandler Globale.BackWorker.DoWork, AddressOf CaricaDatiForm
        Globale.WaitStart(Globale.Traduci(""), "", True)
    End Sub


    ''' <summary>
    ''' Marks whether ImpostaDatiIniziali has already been marshalled to the UI thread with
    ''' Me.Invoke. After the first time, CaricaDatiForm calls it directly.
    ''' </summary>
    Private invokedImpostaDatiIniziali As Boolean = False
    ''' <summary>
    ''' Sets the translated column headers, group captions, toolbar tooltips and form caption,
    ''' applies the style's back colour and fixes rows at 40 pixels. Because it touches controls,
    ''' CaricaDatiForm marshals its first run to the UI thread.
    ''' </summary>
    Private Sub ImpostaDatiIniziali()
        'impostazione intestazione colonne 
        GAmbienti.ActiveSheet.Columns(AmbientiCol.TipoAmbiente).Label = Globale.Traduci("ID_MSGAMB0049")
        GAmbienti.ActiveSheet.Columns(AmbientiCol.IDAmbiente).Label = Globale.Traduci("ID_MSGAMB0050")
        GAmbienti.ActiveSheet.Columns(AmbientiCol.Nome).Label = Globale.Traduci("ID_MSGAMB0051")
        GAmbienti.ActiveSheet.Columns(AmbientiCol.Posizione).Label = Globale.Traduci("ID_MSGAMB0052")
        GAmbienti.ActiveSheet.Columns(AmbientiCol.Scenari).Label = Globale.Traduci("ID_MSGAMB0053")
        GAmbienti.ActiveSheet.Columns(AmbientiCol.NascondiWeb).Label = Globale.Traduci("ID_MSGAMB0060")

        GDettaglio.ActiveSheet.Columns(PuntiCol.IDcontrollo).Label = Globale.Traduci("ID_MSGAMB0054")
        GDettaglio.ActiveSheet.Columns(PuntiCol.Controllo).Label = Globale.Traduci("ID_MSGAMB0054")
        GDettaglio.ActiveSheet.Columns(PuntiCol.Nome).Label = Globale.Traduci("ID_MSGAMB0051")
        GDettaglio.ActiveSheet.Columns(PuntiCol.Posizione).Label = Globale.Traduci("ID_MSGAMB0052")
        GDettaglio.ActiveSheet.Columns(PuntiCol.Comando).Label = Globale.Traduci("ID_MSGAMB0055")
        GDettaglio.ActiveSheet.Columns(PuntiCol.Tag).Label = Globale.Traduci("ID_MSGAMB0056")
        GDettaglio.ActiveSheet.Columns(PuntiCol.ID).Label = Globale.Traduci("ID_MSGAMB0050")
        GDettaglio.ActiveSheet.Columns(PuntiCol.FlagScenari).Label = Globale.Traduci("ID_MSGAMB0053")
        GDettaglio.ActiveSheet.Columns(PuntiCol.RichiediPassword).Label = Globale.Traduci("ID_MSGAMB0057")
        GDettaglio.ActiveSheet.Columns(PuntiCol.NascondiWeb).Label = Globale.Traduci("ID_MSGAMB0060")

        GroupBox2.Text = Globale.Traduci("ID_MSGAMB0058")
        GroupBox1.Text = Globale.Traduci("ID_MSGAMB0059")

        ToolBarButton41.ToolTipText = Globale.Traduci("ID_MSGAMB0036")
        GroupBox1.Text = Globale.Traduci("ID_MSGAMB0048")
        ToolBarButton40.ToolTipText = Globale.Traduci("ID_MSGAMB0038")
        ToolBarButton2.ToolTipText = Globale.Traduci("ID_MSGAMB0041")
        ToolBarButton3.ToolTipText = Globale.Traduci("ID_MSGAMB0043")
        ToolBarButton4.ToolTipText = Globale.Traduci("ID_MSGAMB0045")
        ToolBarButton6.ToolTipText = Globale.Traduci("ID_MSGAMB0047")
        Text = Globale.Traduci("ID_MSGAMB0048")

        BackColor = stile.WindowBackColor

        ' LoadingData is raised here and stays True until CaricaDatiForm lowers it after the data
        ' load.
        LoadingData = True
        GAmbienti.ActiveSheet.SetRowHeight(-1, 40)
        GAmbienti.ActiveSheet.SetRowSizeable(-1, False)

        GDettaglio.ActiveSheet.SetRowHeight(-1, 40)
        GDettaglio.ActiveSheet.SetRowSizeable(-1, False)

    End Sub

    Private invokedCaricaDati As Boolean = False
    ''' <summary>
    ''' DoWork handler of the shared background worker. It loads the lookup tables, builds the
    ''' caption arrays and TagDescription, and has the UI thread run CaricaDati. It then enables
    ''' sorting, sets the visibility of the multi-language buttons, clears the dirty flag and fills
    ''' htIcons.
    ''' </summary>
    Private Sub CaricaDatiForm(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If Not invokedImpostaDatiIniziali Then
            Me.Invoke(New MethodInvoker(AddressOf ImpostaDatiIniziali))
            invokedImpostaDatiIniziali = True
        Else
            ImpostaDatiIniziali()
        End If

        LoadingData = True
        ' The row order of dsTipiAmbiente, sorted by ordinescelta, defines the indexes of the
        ' environment-type combo. Changing the ORDER BY changes which type every stored combo
        ' index refers to.
        Globale.Db.readQuery("select * from tbl_ControlloTagComando", dsRelazioni)
        Globale.Db.readQuery("select * from tbl_tipiambiente order by ordinescelta", dsTipiAmbiente)

        'visualizza solo i controlli che hanno un comando valdio associato, oppure lo scenario (id=2)
        Dim Qry As String
        ' A control type is kept when a tag type links it, through TBL_CONTROLLOTAGCOMANDO, to a
        ' command that is also linked to that control type. Id 2 is added when a tag with DEVTYPE
        ' 9 and TYPE 'AO' exists, and the ids in the fixed list are always kept. The row order of
        ' the result sets the Controllo combo indexes.
        Qry = "select * from TBL_TIPICONTROLLO where ID IN ( "
        Qry &= "select distinct ctc.TIPOCONTROLLO from TBL_TAGS t "
        Qry &= "inner join TBL_CONTROLLOTAGCOMANDO ctc on ctc.TIPOTAG= t.TYPE "
        Qry &= "inner join TBL_TIPICOMANDO tc on ctc.TIPOCOMANDO=tc.ID or tc.ID IN(11, 25) "
        Qry &= "where tc.ID in (select tipocomando from Tbl_ControlloTagComando where tipocontrollo=ctc.TIPOCONTROLLO)  "
        Qry &= "union "
        Qry &= "select distinct 2 from TBL_TAGS t "
        Qry &= "inner join TBL_CONTROLLOTAGCOMANDO ctc on ctc.TIPOTAG= t.TYPE "
        Qry &= "where t.DEVTYPE IN (9) AND t.TYPE='AO' "
        Qry &= ") OR ID in (3,6,8,10,12,16,2,9,17,22) "

        Globale.Db.readQuery(Qry, dsTipiControllo)

        ' One translated caption per row, looked up with a key built from the row id. For example,
        ' id 5 looks up ID_TIPAMB5. Captions for control types are built the same way with
        ' ID_TIPCTRL.
        ReDim AmbientiTipo(0 To dsTipiAmbiente.Tables(0).Rows.Count - 1)
        Dim i As Integer = 0
        For Each riga As DataRow In dsTipiAmbiente.Tables(0).Rows
            AmbientiTipo(i) = Globale.Traduci("ID_TIPAMB" & riga.Item("id"))
            i = i + 1
        Next

        ReDim ControlliTipo(0 To dsTipiControllo.Tables(0).Rows.Count - 1)
        i = 0
        For Each riga As DataRow In dsTipiControllo.Tables(0).Rows
            ControlliTipo(i) = Globale.Traduci("ID_TIPCTRL" & riga.Item("ID"))
            i = i + 1
        Next

        ' TagDescription must exist before CaricaDati runs, because AggiornaDettaglio converts tag
        ' ids to descriptions during the load.
        TD = New TagDescription()

        ' CaricaDati rebuilds both grids, so its first run is marshalled to the UI thread with
        ' Invoke. The flag makes later runs call it directly.
        If Not invokedCaricaDati Then
            Me.Invoke(New MethodInvoker(AddressOf CaricaDati))
            invokedCaricaDati = True
        Else
            CaricaDati()
        End If

        ' Sorting moves rows together with their Contatore cells. That is why dspunti tables are
        ' looked up through Contatore rather than through the visible row index.
        GAmbienti.Sheets(0).Columns(1, 3).AllowAutoSort = True
        GAmbienti.Sheets(0).Columns(1, 5).AllowAutoSort = True
        GDettaglio.Sheets(0).Columns(1, 5).AllowAutoSort = True

        LoadingData = False

        If Globale.UseMultiLangControls Then
            GAmbienti.Sheets(0).Columns(AmbientiCol.MultiLangButton).Visible = True
            GDettaglio.Sheets(0).Columns(PuntiCol.MultiLangButton).Visible = True
        Else
            GAmbienti.Sheets(0).Columns(AmbientiCol.MultiLangButton).Visible = False
            GDettaglio.Sheets(0).Columns(PuntiCol.MultiLangButton).Visible = False
        End If

        ' AggiornaDettaglio, called from CaricaDati, sets DatiModificati, so the flag is cleared
        ' here to show freshly loaded data as unchanged.
        DatiModificati = False

        Dim dsIcons As New DataSet

        ' htIcons is built from the full tbl_tipicontrollo rather than the filtered list, so every
        ' control type can be resolved at save time, even one missing from the combo.
        Globale.Db.readQuery("select * from tbl_tipicontrollo", dsIcons)
        For Each r As DataRow In dsIcons.Tables(0).Rows
            htIcons.Add(r.Item("ID").ToString, r.Item("icona").ToString)
        Next

    End Sub

    ''' <summary>
    ''' Turns a Comando combo index into a command type id by splitting the row's ElencoComandi text
    ''' on "-". Example: "6-9-25-" with index 1 gives 9, and index -1 gives -1. An empty element
    ''' also maps to -1.
    ''' </summary>
    Private Function TrovaIDTipoElemento(ByVal riga As Integer, ByVal IndiceCombo As Integer) As Integer
        If IndiceCombo = -1 Then Return -1
        Dim po() As String = Split(GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoComandi).Text, "-")
        If po(IndiceCombo) = "" Then Return -1
        Return CInt(po(IndiceCombo))
    End Function

    ''' <summary>
    ''' Copies the whole detail row into the matching DataRow of the active environment's table,
    ''' which is found by comparing the id column with the grid's ID cell in column 9. colonna is
    ''' not used. AggiornaIdDettaglio runs before the LoadingData check, so any touched row gets an
    ''' id and a DataRow even during a load.
    ''' </summary>
    Private Sub AggiornaMatrice(ByVal riga As Object, ByVal colonna As Object) 'no riferimenti
        DatiModificati = True
        AggiornaIdDettaglio(riga)
        If LoadingData Then Exit Sub

        Dim idx As Integer, IdComando As Integer


        Dim dt As DataTable = dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text)
        For idx = 0 To dt.Rows.Count - 1
            'Verifica che la riga nel dettaglio corrisponda all'array Effettua i controlli prima di modificare l'array
            If (Integer.Parse(dt.Rows(idx).Item("id").ToString) = GDettaglio.ActiveSheet.Cells(riga, 9).Value) And (dsTipiControllo.Tables(0) IsNot Nothing) Then
                ' -2 stands for no control chosen. The row is written only when the Controllo cell
                ' holds a combo index of 0 or more.
                IdComando = -2
                If GDettaglio.ActiveSheet.Cells(riga, 2).Value IsNot Nothing Then
                    IdComando = GDettaglio.ActiveSheet.Cells(riga, 2).Value
                End If
                If IdComando >= 0 Then
                    Dim id As Integer
                    ' Fields are written only when both a control type and a resolvable command
                    ' exist. A half-edited row keeps its previous DataRow values, or stays empty
                    ' in the sense used by RigaDiDatasetVuotaDettaglio.
                    id = TrovaIDTipoElemento(riga, GDettaglio.ActiveSheet.Cells(riga, 6).Value)
                    If id >= 0 Then
                        ' The Controllo cell holds a combo index. It is turned into the control
                        ' type id through dsTipiControllo and stored in the icona column, which
                        ' AggiornaDettaglio reads back with TrovaControllo.
                        dt.Rows(idx).Item("icona") = dsTipiControllo.Tables(0).Rows(GDettaglio.ActiveSheet.Cells(riga, 2).Value).Item("id")
                        dt.Rows(idx).Item("Nome") = GDettaglio.ActiveSheet.Cells(riga, 3).Text
                        dt.Rows(idx).Item("Posizione") = GDettaglio.ActiveSheet.Cells(riga, 5).Text
                        dt.Rows(idx).Item("tag") = TD.TagIDByDescription(GDettaglio.ActiveSheet.Cells(riga, 7).Text)
                        dt.Rows(idx).Item("tipoelemento") = id


                        ' Check-box values are stored as their ToString text, such as "True".
                        ' SalvaPagine compares that text with "TRUE" ignoring case. An empty cell
                        ' stores "0".
                        If GDettaglio.ActiveSheet.Cells(riga, PuntiCol.FlagScenari).Value IsNot Nothing Then
                            dt.Rows(idx).Item("FlagScenari") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.FlagScenari).Value.ToString
                        Else : dt.Rows(idx).Item("FlagScenari") = "0"
                        End If

                        If GDettaglio.ActiveSheet.Cells(riga, PuntiCol.RichiediPassword).Value IsNot Nothing Then
                            dt.Rows(idx).Item("RequirePassword") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.RichiediPassword).Value.ToString
                        Else
                            dt.Rows(idx).Item("RequirePassword") = "0"
                        End If

                        ' NascondiInWeb is stored here as 1 or 0, while CaricaDati stores
                        ' Convert.ToBoolean text. SalvaPagine accepts "1" and "TRUE" as set.
                        If GDettaglio.ActiveSheet.Cells(riga, PuntiCol.NascondiWeb).Value IsNot Nothing Then
                            If CBool(GDettaglio.ActiveSheet.Cells(riga, PuntiCol.NascondiWeb).Value) = True Then
                                dt.Rows(idx).Item("NascondiInWeb") = 1
                            Else
                                dt.Rows(idx).Item("NascondiInWeb") = 0
                            End If
                        Else
                            dt.Rows(idx).Item("NascondiInWeb") = "0"
                        End If


                        ' The list columns are copied as well, because SalvaPagine and
                        ' controlladati use TipoTag to decide whether the tag value lives in Tag
                        ' or in ElencoTags.
                        dt.Rows(idx).Item("ElencoTags") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoTags).Text
                        dt.Rows(idx).Item("ElencoComandi") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoComandi).Text       'Comando
                        dt.Rows(idx).Item("TipoTag") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.TipoTag).Text

                        If Globale.UseMultiLangControls Then
                            dt.Rows(idx).Item("DSC1") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.Dsc1).Text
                            dt.Rows(idx).Item("DSC2") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.Dsc2).Text
                            dt.Rows(idx).Item("DSC4") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.Dsc4).Text
                            dt.Rows(idx).Item("DSC7") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.Dsc7).Text
                            dt.Rows(idx).Item("DSC8") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.Dsc8).Text
                        End If

                    End If
                End If
            End If
        Next
        dt = Nothing
    End Sub
    ''' <summary>
    ''' Per-column variant of AggiornaMatrice. It writes only the field that matches colonna and
    ''' then the three list columns. It does not set DatiModificati or check for a resolved command,
    ''' so tipoelemento can be stored as -1 here.
    ''' </summary>
    Private Sub AggiornaMatrice_copia(ByVal riga As Object, ByVal colonna As Object) 'no riferimenti
        AggiornaIdDettaglio(riga)
        If LoadingData Then Exit Sub


        Dim idx As Integer, IdComando As Integer


        Dim dt As DataTable = dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text)
        For idx = 0 To dt.Rows.Count - 1
            'Verifica che la riga nel dettaglio corrisponda all'array Effettua i controlli prima di modificare l'array
            If (Integer.Parse(dt.Rows(idx).Item("id").ToString) = GDettaglio.ActiveSheet.Cells(riga, 9).Value) And (dsTipiControllo.Tables(0) IsNot Nothing) Then
                Select Case colonna
                    Case Ambienti.PuntiCol.Controllo
                        IdComando = -2
                        If GDettaglio.ActiveSheet.Cells(riga, colonna).Value IsNot Nothing Then
                            IdComando = GDettaglio.ActiveSheet.Cells(riga, colonna).Value
                        End If
                        If IdComando >= 0 Then
                            dt.Rows(idx).Item("icona") = dsTipiControllo.Tables(0).Rows(GDettaglio.ActiveSheet.Cells(riga, colonna).Value).Item("id")
                        End If

                    Case Ambienti.PuntiCol.Nome
                        dt.Rows(idx).Item("Nome") = GDettaglio.ActiveSheet.Cells(riga, colonna).Text

                    Case Ambienti.PuntiCol.Posizione
                        dt.Rows(idx).Item("Posizione") = GDettaglio.ActiveSheet.Cells(riga, colonna).Text

                    Case Ambienti.PuntiCol.Tag
                        dt.Rows(idx).Item("tag") = TD.TagIDByDescription(GDettaglio.ActiveSheet.Cells(riga, colonna).Text)

                    Case Ambienti.PuntiCol.Comando
                        dt.Rows(idx).Item("tipoelemento") = TrovaIDTipoElemento(riga, GDettaglio.ActiveSheet.Cells(riga, colonna).Value)


                    Case Ambienti.PuntiCol.FlagScenari
                        dt.Rows(idx).Item("FlagScenari") = GDettaglio.ActiveSheet.Cells(riga, colonna).Value.ToString

                End Select
                dt.Rows(idx).Item("ElencoTags") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoTags).Text
                dt.Rows(idx).Item("ElencoComandi") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoComandi).Text       'Comando
                dt.Rows(idx).Item("TipoTag") = GDettaglio.ActiveSheet.Cells(riga, PuntiCol.TipoTag).Text
            End If
        Next
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Handles the two button columns of the detail grid. The multi-language button edits Nome and
    ''' the Dsc columns the same way GAmbienti_ButtonClicked does. The tag button opens an editor
    ''' chosen by the row's TipoTag, which AggiornaTipoTag sets. List editors read and return
    ''' ElencoTags, and single-value boxes edit the Tag cell. After OK the row is copied back with
    ''' AggiornaMatrice.
    ''' </summary>
    Private Sub GDettaglio_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GDettaglio.ButtonClicked
        If e.Column = PuntiCol.MultiLangButton Then
            Dim CurrentRow As Integer = GDettaglio.ActiveSheet.ActiveRowIndex
            Dim ctrl As TextCellType = DirectCast(GDettaglio.ActiveSheet.Columns(PuntiCol.Nome).CellType, TextCellType)
            Dim F As New MultiLangDesc(ctrl.MaxLength)
            F.Dsc = GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Nome).Text
            F.Dsc1 = GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc1).Text
            F.Dsc2 = GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc2).Text
            F.Dsc4 = GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc4).Text
            F.Dsc7 = GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc7).Text
            F.Dsc8 = GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc8).Text
            Dim R As DialogResult = F.ShowDialog
            If R <> Windows.Forms.DialogResult.Cancel Then
                GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Nome).Text = F.Dsc
                GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc1).Text = F.Dsc1
                GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc2).Text = F.Dsc2
                GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc4).Text = F.Dsc4
                GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc7).Text = F.Dsc7
                GDettaglio.ActiveSheet.Cells(CurrentRow, PuntiCol.Dsc8).Text = F.Dsc8
            End If
            ' The row is copied back even after Cancel; in that case it simply rewrites unchanged
            ' values.
            AggiornaMatrice(e.Row, PuntiCol.Nome)
        End If

        If e.Column = PuntiCol.PulsanteTag Then
            ' TipoTag is compared upper-cased. A value that matches no Case opens no editor from
            ' this Select.
            Select Case UCase(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.TipoTag).Text)
                Case "TPLUS"
                    Dim F As New TermostatoPlus(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "TTAP"
                    Dim F As New Tapparella(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "ONOFF BITAG"
                    Dim F As New TapparellaConAlzoAbbasso(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "IRRIGAZIONE"
                    Dim F As New TapparellaSemplice(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "VG"
                    Dim F As New TagVG(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "TZONA"
                    Dim F As New TZona(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "TRGB"
                    Dim F As New RGB(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "TCAM"
                    Dim F As New VideoInputBox(Globale.Traduci("ID_MSGAMB0029"), "ID_MSGAMB0033", GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text = F.Valore
                        AggiornaMatrice(e.Row, PuntiCol.Tag)
                    End If
                Case "TREND"
                    Dim F As New TrendInputBox("cane" & Globale.Traduci("ID_MSGAMB0029"), "ID_MSGAMB0033", GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text = F.Valore
                        AggiornaMatrice(e.Row, PuntiCol.Tag)
                    End If
                Case "WEBLINK"
                    ' The value is accepted only if Globale.IsUrl approves it. Otherwise a message
                    ' shows the rejected text and the Tag cell keeps its old value.
                    Dim F As New MyInputBox(Globale.Traduci("ID_MSGAMB0030"), Globale.Traduci("ID_MSGAMB0033"), GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If Globale.IsUrl(F.Valore) Then
                            GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text = F.Valore
                            AggiornaMatrice(e.Row, PuntiCol.Tag)
                        Else
                            MsgBox(Globale.Traduci("ID_MSGAMB0028", F.Valore), MsgBoxStyle.Exclamation)
                        End If
                    End If
                Case "MM"
                    Dim F As New MyInputBox(Globale.Traduci("ID_MSGAMB0031"), Globale.Traduci("ID_MSGAMB0033"), GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text = F.Valore
                        AggiornaMatrice(e.Row, PuntiCol.Tag)
                    End If
                Case "MMDM"
                    Dim F As New MMDMInputBox(Globale.Traduci("ID_MSGAMB0031"), Globale.Traduci("ID_MSGAMB0033"), GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).Text = F.Valore
                        AggiornaMatrice(e.Row, PuntiCol.Tag)
                    End If
                Case "BTEN"
                    Dim F As New BTEnergia(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "DUEMMEGI TERMOSTATO"
                    Dim F As New Termostato2MG(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "PAGINAGENERICA"
                    ' One configuration form serves both generic kinds, told apart by its second
                    ' argument, 80 or 78. These are the command type ids that AggiornaTipoTag maps
                    ' to PAGINAGENERICA and TERMOSTATOGENERICO.
                    Dim F As New frmTermostatoConfigura(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text, 80)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
                Case "TERMOSTATOGENERICO"
                    Dim F As New frmTermostatoConfigura(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text, 78)
                    If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                        GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                        AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                    End If
            End Select

            ' This check is separate from the Select above. A row whose command type is 56 opens
            ' GestioneCarichi on ElencoTags, so when its TipoTag also matched a Case, the two
            ' dialogs appear one after the other. The Integer result is compared with "56" through
            ' implicit conversion.
            If TrovaTipoComando(e.Row, GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Comando).Value) = "56" Then
                Dim F As New GestioneCarichi(GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text)
                If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                    GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.ElencoTags).Text = F.Tags
                    AggiornaMatrice(e.Row, PuntiCol.ElencoTags)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the Controllo cell changes, the Tag cell's own type is cleared before the icon and
    ''' command combo are rebuilt, so a tag combo from the old control does not remain. Every change
    ''' then copies the row back.
    ''' </summary>
    Private Sub GDettaglio_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles GDettaglio.Change
        If e.Column = PuntiCol.Controllo Then
            GDettaglio.ActiveSheet.Cells(e.Row, PuntiCol.Tag).CellType = Nothing
            AggiornaIconePunti(e.Row)
            PuntiAggiornaTipi(e.Row)
        End If
        AggiornaMatrice(e.Row, e.Column)
    End Sub

    ''' <summary>
    ''' Gives a grid row that has no ID a new id from iddettaglio and appends a DataRow with that id
    ''' to the active environment's table, so AggiornaMatrice can find it. All other fields of the
    ''' new DataRow stay DBNull until a full AggiornaMatrice write.
    ''' </summary>
    Private Sub AggiornaIdDettaglio(ByVal riga As Integer)
        If GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ID).Text = "" Then
            iddettaglio += 1
            GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ID).Text = iddettaglio

            Dim tt As String = "T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text
            Dim riga1 As System.Data.DataRow = dspunti.Tables(tt).NewRow
            riga1("id") = iddettaglio
            dspunti.Tables(tt).Rows.Add(riga1)
        End If

    End Sub

    ''' <summary>
    ''' Changing the command only reconfigures the tag cell. Changing the control rebuilds the icon,
    ''' the command list and the tag cell, because PuntiAggiornaTipi calls AggiornaTipoTag itself.
    ''' Both cases end by writing the row back.
    ''' </summary>
    Private Sub GDettaglio_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GDettaglio.ComboSelChange

        If e.Column = PuntiCol.Comando Then
            AggiornaTipoTag(e.Row)
        End If


        If e.Column = PuntiCol.Controllo Then
            AggiornaIconePunti(e.Row)
            PuntiAggiornaTipi(e.Row)
        End If

        AggiornaMatrice(e.Row, e.Column)

    End Sub

    ''' <summary>
    ''' Same lookup as TrovaIDTipoElemento, except that any negative index gives -1. AggiornaTipoTag
    ''' and GDettaglio_ButtonClicked compare the result as text.
    ''' </summary>
    Private Function TrovaTipoComando(ByVal riga As Integer, ByVal IndiceCombo As Integer) As Integer
        If IndiceCombo < 0 Then Return -1
        Dim po() As String = Split(GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoComandi).Text, "-")
        If po(IndiceCombo) = "" Then Return -1
        Return CInt(po(IndiceCombo))
    End Function

    ''' <summary>
    ''' Sets up the Tag and tag-button cells of a row for its current command. Command types 78, 79
    ''' and 80 need no lookup and get a generic TipoTag. For other types, the tag types allowed for
    ''' the control and command pair are read through htQueryTmp. The first allowed type then
    ''' decides whether Tag is locked with a button editor or becomes a combo of matching tags.
    ''' </summary>
    Private Sub AggiornaTipoTag(ByVal Riga As Integer)

        ' TipoTag starts empty. A row that ends on the combo path keeps that empty value, which
        ' SalvaPagine and controlladati read as a single tag held in the Tag column.
        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.TipoTag).Text = ""

        Dim dsTag As DataSet
        Dim Qry As String
        Dim TagAttuale As String = ""
        Try
            TagAttuale = GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Text
        Catch ex As Exception

        End Try

        dsTag = New DataSet
        Dim TipoComando As String
        ' The Integer result is stored in a String, so the comparisons below use its decimal text,
        ' such as "78".
        TipoComando = TrovaTipoComando(Riga, GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Comando).Value)
        If TipoComando = "78" Or TipoComando = "79" Or TipoComando = "80" Then
            GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Locked = True
            GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.PulsanteTag).Locked = False
            Select Case TipoComando
                Case "80"
                    GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.TipoTag).Text = "PAGINAGENERICA"
                Case Else
                    GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.TipoTag).Text = "TERMOSTATOGENERICO"
            End Select
        Else
            'Trova i tipi tag relativi al controllo selezionato 
            Qry = "select tipotag from tbl_controllotagcomando where tipocontrollo='" & dsTipiControllo.Tables(0).Rows(GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Controllo).Value).Item("id") & "' and tipocomando='" & TipoComando & "'"
            ' The query just built uses the Controllo value as a row index into dsTipiControllo,
            ' so the row must already have a control selected.
            If htQueryTmp.Contains(Qry) Then
                dsTag = CType(htQueryTmp.Item(Qry), DataSet)
            Else
                Globale.Db.readQuery(Qry, dsTag)
                htQueryTmp.Add(Qry, dsTag)
            End If

            ' No allowed tag type: both the tag cell and the button are locked, and Tag and
            ' ElencoTags are cleared.
            If dsTag.Tables(0).Rows.Count = 0 Then
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Locked = True
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.PulsanteTag).Locked = True
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).ResetValue()
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.ElencoTags).ResetValue()
                Exit Sub
            End If
            Dim t As String = ""
            Try
                ' Only the first returned tag type decides the editor. If that value cannot be
                ' read as a String, the Try leaves t empty and the row goes to the combo path.
                t = dsTag.Tables(0).Rows(0).Item(0)
            Catch ex As Exception

            End Try

            Select Case UCase(t)
                Case "TPLUS", "TTAP", "TRGB", "TCAM", "TREND", "MM", "MMDM", "BTEN", "DUEMMEGI TERMOSTATO", "WEBLINK", "VG", "ONOFF BITAG", "IRRIGAZIONE"
                    'imposta cella tag in sola scrittura
                    GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).ResetValue()
                    GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Locked = True
                    GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.PulsanteTag).Locked = False
                    GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.TipoTag).Text = UCase(t)
                Case "TZONA"
                    ' TZONA gets the button editor only with command type 24. Otherwise the tag
                    ' combo lists tags of that type with DevType 0 whose device uses a driver of
                    ' type 4, 12 or 29.
                    If TipoComando = "24" Then
                        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).ResetValue()
                        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Locked = True
                        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.PulsanteTag).Locked = False
                        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.TipoTag).Text = UCase(t)
                    Else
                        PuntiAggiornaTags(Riga, "type = '" & dsTag.Tables(0).Rows(0).Item(0) & "' AND DevType = '0' AND ID_Device in (" & _
                    "SELECT dev.ID FROM Tbl_Devices dev, Tbl_DriverDesc dr WHERE dev.DriverID = dr.ID AND dr.DriverType IN ('4', '12', '29'))")
                    End If
                Case Else
                    ' Builds an OR filter over every allowed tag type. For example, types A and B
                    ' give "type ='A' OR type ='B'" once Mid removes the trailing " OR ", which is
                    ' 4 characters.
                    Dim Filtro As String = ""
                    For Each rigaTag As DataRow In dsTag.Tables(0).Rows
                        Filtro = Filtro & "type ='" & rigaTag.Item(0) & "'" & " OR "
                    Next
                    Filtro = Mid(Filtro, 1, Len(Filtro) - 4)
                    'imposta cella tag in lettura/scrittura
                    PuntiAggiornaTags(Riga, Filtro)
            End Select


            ' Command type 56 overrides the result above: Tag is cleared and locked again, the
            ' button is enabled, and TipoTag is set to the first tag type.
            If TipoComando = "56" Then
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).ResetValue()
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Locked = True
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.PulsanteTag).Locked = False
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.TipoTag).Text = UCase(t)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Turns the Tag cell into an editable combo of descriptions of the tags that match Filtro,
    ''' ordered by id, and then puts the previous text back. When nothing matches, the combo holds
    ''' one empty item. The Try around the final assignment ignores a failure to restore the old
    ''' text.
    ''' </summary>
    Private Sub PuntiAggiornaTags(ByVal Riga As Integer, ByVal Filtro As String)
        'imposta cella tag in lettura/scrittura
        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Locked = False
        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.PulsanteTag).Locked = True
        Dim dsTag As DataSet
        Dim i As Integer


        Dim TagAttuale As String = ""
        TagAttuale = GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Text

        dsTag = New DataSet

        ' The full statement is the cache key, so each distinct filter is read from the database
        ' only once.
        Dim Qry As String = "select * from tbl_tags where " & Filtro & " order by id"
        If htQueryTmp.Contains(Qry) Then
            dsTag = CType(htQueryTmp.Item(Qry), DataSet)
        Else
            Globale.Db.readQuery(Qry, dsTag)
            htQueryTmp.Add(Qry, dsTag)
        End If

        Dim c As ComboBoxCellType

        c = New ComboBoxCellType
        c.EditorValue = EditorValue.String

        If dsTag.Tables(0).Rows.Count > 0 Then
            Dim s() As String
            ReDim s(0 To dsTag.Tables(0).Rows.Count - 1)
            i = 0
            For Each rigaTag As DataRow In dsTag.Tables(0).Rows
                s(i) = TD.TagDescriptionByID(CStr(rigaTag.Item("id")))
                i = i + 1
            Next
            c.Items = s
        Else
            Dim s() As String = {""}
            c.Items = s
        End If

        GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).CellType = c

        Try
            GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Tag).Text = TagAttuale
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the Comando combo of a row for its selected control type. It queries the commands
    ''' linked to that type, plus extra entries for control types 2 and 17 and a fixed list of
    ''' command ids. Their ids are stored in ElencoComandi in combo order. It then picks a default
    ''' command, reconfigures the tag cell and writes the row back.
    ''' </summary>
    Private Sub PuntiAggiornaTipi(ByVal Riga As Integer)
        'aggiorna combo tipo comando-tag in relazione al controllo selezionato nel dettaglio
        Dim tipo As Integer
        Dim tipoact As Integer = 0
        tipo = 0
        Try
            ' A null Controllo value becomes -1, so nothing is rebuilt for a row that has no
            ' control.
            tipo = If(GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Controllo).Value, -1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        'se seleziono un controllo esistente carica combo tipologia
        If tipo >= 0 Then

            'carica combo tipo tag
            Dim dsTipo As DataSet = New DataSet
            Dim Qry As String = ""
            Dim IdTipoControllo As String = dsTipiControllo.Tables(0).Rows(tipo).Item("id")
            Qry = "select distinct tc.* from TBL_TAGS t "
            Qry = Qry & " inner join TBL_CONTROLLOTAGCOMANDO ctc on ctc.TIPOTAG= t.TYPE and ctc.TIPOCONTROLLO='" & IdTipoControllo & "' "
            Qry = Qry & " inner join TBL_TIPICOMANDO tc on ctc.TIPOCOMANDO=tc.ID "
            Qry = Qry & " where tc.ID in (select tipocomando from Tbl_ControlloTagComando where tipocontrollo='" & IdTipoControllo & "')"
            Qry = Qry & "union "
            Qry = Qry & "select distinct tc.* from TBL_TAGS t,  TBL_TIPICOMANDO tc "
            Qry = Qry & "where t.DEVTYPE IN (9) AND t.TYPE='AO' AND tc.ID=8 "
            Qry = Qry & " and tc.ID in (select tipocomando from Tbl_ControlloTagComando where tipocontrollo='" & IdTipoControllo & "')"

            ' Control type 2 also offers command 78 and type 17 offers command 80. AggiornaTipoTag
            ' maps these to TERMOSTATOGENERICO and PAGINAGENERICA.
            If IdTipoControllo = "2" Then
                Qry = Qry & "union "
                Qry = Qry & "select distinct tc.* from TBL_TIPICOMANDO tc " & _
                                             " where tc.ID=78 " & _
                                             " "
            End If
            If IdTipoControllo = "17" Then
                Qry = Qry & "union "
                Qry = Qry & "select distinct tc.* from TBL_TIPICOMANDO tc " & _
                                             " where tc.ID=80 " & _
                                             " "
            End If
            Qry = Qry & " union "
            Qry = Qry & "select distinct tc.* from TBL_TIPICOMANDO tc "
            Qry = Qry & "inner join TBL_CONTROLLOTAGCOMANDO ctc on ctc.TIPOCOMANDO=tc.ID "
            Qry = Qry & "where tc.ID IN(6,9,10,30,11,15,25,33,58,59,84) AND tc.ID in (select tipocomando from Tbl_ControlloTagComando where tipocontrollo='" & IdTipoControllo & "') "

            If htQueryTmp.Contains(Qry) Then
                dsTipo = CType(htQueryTmp.Item(Qry), DataSet)
            Else
                Globale.Db.readQuery(Qry, dsTipo)
                htQueryTmp.Add(Qry, dsTipo)
            End If

            Dim cmbcell As ComboBoxCellType
            Dim combicomand As String = ""
            Dim tmpitems() As String = Nothing
            If dsTipo.Tables(0).Rows.Count > 0 Then

                ReDim tmpitems(0 To dsTipo.Tables(0).Rows.Count - 1)
                For c As Integer = 0 To dsTipo.Tables(0).Rows.Count - 1
                    tmpitems(c) = Globale.Traduci("ID_TIPCMD" & dsTipo.Tables(0).Rows(c).Item("ID"))
                    ' ElencoComandi lists the ids in caption order, each followed by "-". For
                    ' example, ids 6 and 9 give "6-9-", so combo index 1 maps back to 9.
                    combicomand &= dsTipo.Tables(0).Rows(c).Item("ID") & "-"
                Next
            End If

            cmbcell = New ComboBoxCellType
            cmbcell.EditorValue = EditorValue.String
            ' With no commands the combo gets one empty item, and ElencoComandi stays empty.
            If tmpitems Is Nothing Then
                Dim s(0) As String
                s(0) = ""
                cmbcell.Items = s
            Else
                cmbcell.Items = tmpitems
            End If
            GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Comando).CellType = cmbcell
            GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.ElencoComandi).Value = combicomand
            ' -1 clears the selection. With exactly one item, index 0 is chosen. Otherwise the
            ' loop looks for an id equal to tipoact, which is always 0 in this method.
            GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Comando).Value = -1


            If cmbcell.Items.Length = 1 Then
                GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Comando).Value = 0
            Else
                Dim po() As String = Split(GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.ElencoComandi).Text, "-")
                For f As Integer = 0 To po.GetLength(0) - 1
                    If po(f) <> "" Then
                        If tipoact = Integer.Parse(po(f)) Then GDettaglio.ActiveSheet.Cells(Riga, PuntiCol.Comando).Value = f
                    End If
                Next
            End If


            ' The tag cell depends on the command chosen above. AggiornaMatrice does nothing
            ' beyond assigning an id while LoadingData is True.
            AggiornaTipoTag(Riga)

            AggiornaMatrice(Riga, PuntiCol.Comando)
        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen environment type's iconadefault picture in column 0 and enables the detail
    ''' grid only when that type's GestioneElementi is "1". It fills in a missing id and position
    ''' for new rows. Any exception, for example from a row with no type selected or a missing
    ''' picture file, is shown in a message box.
    ''' </summary>
    Private Sub AggiornaIconaAmbienti(ByVal Riga As Integer)
        Try

            Dim v As New GeneralCellType
            Dim img As Image
            img = Image.FromFile(Globale.ListaPics(dsTipiAmbiente.Tables(0).Rows(GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.TipoAmbiente).Value).Item("iconadefault")))
            ILAmbienti.Images.Clear()
            ILAmbienti.Images.Add(img)
            img = ILAmbienti.Images(0)
            v.BackgroundImage = New FarPoint.Win.Picture(img)
            GAmbienti.ActiveSheet.Cells(Riga, 0).CellType = v
            If dsTipiAmbiente.Tables(0).Rows(GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.TipoAmbiente).Value).Item("GestioneElementi").ToString = "1" Then
                GDettaglio.Enabled = True
            Else
                GDettaglio.Enabled = False
            End If
            If GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.IDAmbiente).Text = "" Then
                Dim ds As New DataSet
                ' A new id is the row index plus one more than the largest IDAmbiente in tbl_menu.
                ' For example, a maximum of 7 and row 3 give 3 + 8 = 11. Adding the row index
                ' keeps ids apart between new rows of one session; controlladati still checks that
                ' ids are unique.
                Globale.Db.readQuery("select (1+coalesce(max(IDAmbiente),0)) NUOVOID from tbl_Menu", ds)
                If ds.Tables(0).Rows.Count > 0 Then
                    Dim IDmenu As Integer = 1
                    If Not IsDBNull(ds.Tables(0).Rows(0).Item("NUOVOID")) Then
                        IDmenu = CInt(ds.Tables(0).Rows(0).Item("NUOVOID").ToString)
                    End If
                    GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.IDAmbiente).Text = Riga + IDmenu
                Else
                    MsgBox(Globale.Traduci("ID_MSGAMB0002"), MsgBoxStyle.Critical)
                End If
            End If
            ' An empty position becomes one more than the largest position in the grid. For
            ' example, positions 1, 2 and 5 give 6, and empty cells count as 0.
            If GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.Posizione).Text = "" Then
                Dim maxPos As Integer = 0
                Dim i As Integer
                Dim posx As Integer
                For i = 0 To GAmbienti.ActiveSheet.RowCount - 1
                    posx = GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Posizione).Value
                    If posx > maxPos Then maxPos = posx
                Next
                GAmbienti.ActiveSheet.Cells(Riga, AmbientiCol.Posizione).Text = maxPos + 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For a row with a control selected, shows that control type's icon in column 1. If the active
    ''' environment has an id, it also sets the row's position to one more than the highest position
    ''' among the other rows. This runs on every change of control, so picking another type replaces
    ''' the position.
    ''' </summary>
    Private Sub AggiornaIconePunti(ByVal riga As Integer)
        Try

            If If(GDettaglio.ActiveSheet.Cells(riga, 2).Value, -1) >= 0 Then
                Dim v As New GeneralCellType
                Dim img As Image
                img = Image.FromFile(Globale.ListaPics(dsTipiControllo.Tables(0).Rows(GDettaglio.ActiveSheet.Cells(riga, 2).Value).Item("icona")))
                ILPunti.Images.Clear()
                ILPunti.Images.Add(img)
                img = ILPunti.Images(0)
                v.BackgroundImage = New FarPoint.Win.Picture(img)
                GDettaglio.ActiveSheet.Cells(riga, 1).CellType = v


                Dim ds As New DataSet
                Dim idm As String = GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.IDAmbiente).Text
                If idm.Trim <> "" Then
                    Dim maxPos As Integer = 0
                    Dim i As Integer
                    Dim posx As Integer
                    For i = 0 To GDettaglio.ActiveSheet.RowCount - 1
                        If i <> riga Then
                            posx = GDettaglio.ActiveSheet.Cells(i, PuntiCol.Posizione).Value
                            If posx > maxPos Then maxPos = posx
                        End If
                    Next
                    GDettaglio.ActiveSheet.Cells(riga, PuntiCol.Posizione).Text = maxPos + 1
                End If
            End If

        Catch ex As Exception
            MsgBox(Globale.Traduci("ID_MSGAMB0003") & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Writes one environment's controls from its dspunti table to tbl_ListaControlli. It first
    ''' deletes this environment's database rows whose IDControllo is not kept in the table. Then,
    ''' for each non-empty DataRow, it builds a column list and issues an INSERT when IDControllo is
    ''' missing or an UPDATE by IDControllo otherwise. Failures of execQuery reach SalvaDati's
    ''' Catch.
    ''' </summary>
    Private Function SalvaPagine(ByVal IDRiga As Integer, ByVal IDMenu As Integer) As Boolean
        Dim TagX As String = ""
        Dim righedaeliminare As New ArrayList
        Dim i As Integer
        With dspunti.Tables("T" & IDRiga.ToString)
            For i = 0 To .Rows.Count - 1
                If Not IsDBNull(.Rows(i).Item("IDControllo")) Then
                    righedaeliminare.Add(.Rows(i).Item("IDControllo"))
                End If
            Next
        End With

        'eliminazione controlli cancellati dalla lista dei controlli
        TagX = "DELETE FROM tbl_ListaControlli WHERE IDAmbiente='" & IDMenu & "'"
        ' With no kept ids, the DELETE removes every control of the environment. For example, kept
        ' ids 4 and 9 add "AND IDControllo not in (4,9)".
        If righedaeliminare.Count > 0 Then
            Dim righe As String = String.Join(",", CType(righedaeliminare.ToArray(GetType(String)), String()))

            TagX = TagX & " AND IDControllo not in (" & righe & ")"
        End If
        Globale.Db.execQuery(TagX)

        With dspunti.Tables("T" & IDRiga.ToString)
            For i = 0 To .Rows.Count - 1
                If Not RigaDiDatasetVuotaDettaglio(dspunti.Tables("T" & IDRiga.ToString).Rows(i)) Then
                    Dim _nomicolonne As New ArrayList
                    _nomicolonne.Add(New ColonnaDb("Descrizione", Globale.PreparaTestoSql(CStr(.Rows(i).Item("Nome")))))
                    _nomicolonne.Add(New ColonnaDb("TipoControllo", .Rows(i).Item("TipoElemento")))
                    _nomicolonne.Add(New ColonnaDb("Posizione", .Rows(i).Item("Posizione")))
                    Dim _valoretag As String = ""

                    Try
                        ' An empty TipoTag means one tag held in Tag. The listed types also keep
                        ' their value in Tag. Every other type saves the ElencoTags string into
                        ' the Tag column. A failure is reported with the 1-based row number, and
                        ' the save continues with an empty tag value.
                        If .Rows(i).Item("TipoTag") = "" Then
                            _valoretag = CStr(.Rows(i).Item("Tag"))
                        Else
                            Select Case .Rows(i).Item("TipoTag")
                                Case "MM", "TCAM", "TREND", "WEBLINK", "MMDM"
                                    _valoretag = CStr(.Rows(i).Item("Tag"))
                                Case Else
                                    _valoretag = CStr(.Rows(i).Item("ElencoTags"))
                            End Select
                        End If
                    Catch ex As Exception
                        MsgBox(Globale.Traduci("ID_MSGAMB0004") & (i + 1) & vbLf & ex.Message, MsgBoxStyle.Critical)
                    End Try
                    _nomicolonne.Add(New ColonnaDb("Tag", _valoretag))
                    _nomicolonne.Add(New ColonnaDb("IDAmbiente", IDMenu))
                    ' Icona holds the control type id and defaults to 1 when null. IconaGUI is
                    ' looked up in htIcons with the same key and also defaults to 1.
                    _nomicolonne.Add(New ColonnaDb("Icona", Integer.Parse(Globale.NullToString(.Rows(i).Item("Icona"), 1))))
                    Dim i2 As Integer = 1
                    Dim s As String = Globale.NullToString(.Rows(i).Item("Icona"), 1)
                    If htIcons.ContainsKey(s) Then
                        i2 = CInt(htIcons.Item(s))
                    End If
                    _nomicolonne.Add(New ColonnaDb("IconaGUI", i2))

                    Dim t As String = Nothing
                    If Not IsDBNull(.Rows(i).Item("FlagScenari")) Then

                        ' Flags may be stored as "True"/"False" text, so only a case-insensitive
                        ' "TRUE" becomes 1; anything else, or DBNull, becomes 0.
                        If UCase(.Rows(i).Item("FlagScenari")) = "TRUE" Then
                            t = "1"
                        Else
                            t = "0"
                        End If
                    Else
                        t = "0"
                    End If
                    _nomicolonne.Add(New ColonnaDb("bInScenario", t))

                    Dim t2 As String = Nothing
                    If Not IsDBNull(.Rows(i).Item("RequirePassword")) Then

                        If UCase(.Rows(i).Item("RequirePassword")) = "TRUE" Then
                            t2 = "1"
                        Else
                            t2 = "0"
                        End If
                    Else
                        t2 = "0"
                    End If
                    _nomicolonne.Add(New ColonnaDb("RequirePassword", t2))

                    Dim t3 As String = Nothing
                    If Not IsDBNull(.Rows(i).Item("NascondiInWeb")) Then
                        ' NascondiInWeb accepts both the 1 written by AggiornaMatrice and the
                        ' "True" text produced by Convert.ToBoolean in CaricaDati.
                        If (.Rows(i).Item("NascondiInWeb") = "1") Or (UCase(.Rows(i).Item("NascondiInWeb")) = "TRUE") Then
                            t3 = "1"
                        Else
                            t3 = "0"
                        End If
                    Else
                        t3 = "0"
                    End If
                    _nomicolonne.Add(New ColonnaDb("NascondiInWeb", t3))

                    If Globale.UseMultiLangControls Then
                        If Not IsDBNull(.Rows(i).Item("DSC1")) Then
                            _nomicolonne.Add(New ColonnaDb("DSC1", Globale.PreparaTestoSql(CStr(.Rows(i).Item("DSC1")))))
                        Else
                            _nomicolonne.Add(New ColonnaDb("DSC1", ""))
                        End If
                        If Not IsDBNull(.Rows(i).Item("DSC2")) Then
                            _nomicolonne.Add(New ColonnaDb("DSC2", Globale.PreparaTestoSql(CStr(.Rows(i).Item("DSC2")))))
                        Else
                            _nomicolonne.Add(New ColonnaDb("DSC2", ""))
                        End If
                        If Not IsDBNull(.Rows(i).Item("DSC4")) Then
                            _nomicolonne.Add(New ColonnaDb("DSC4", Globale.PreparaTestoSql(CStr(.Rows(i).Item("DSC4")))))
                        Else
                            _nomicolonne.Add(New ColonnaDb("DSC4", ""))
                        End If
                        If Not IsDBNull(.Rows(i).Item("DSC7")) Then
                            _nomicolonne.Add(New ColonnaDb("DSC7", Globale.PreparaTestoSql(CStr(.Rows(i).Item("DSC7")))))
                        Else
                            _nomicolonne.Add(New ColonnaDb("DSC7", ""))
                        End If
                        If Not IsDBNull(.Rows(i).Item("DSC8")) Then
                            _nomicolonne.Add(New ColonnaDb("DSC8", Globale.PreparaTestoSql(CStr(.Rows(i).Item("DSC8")))))
                        Else
                            _nomicolonne.Add(New ColonnaDb("DSC8", ""))
                        End If
                    End If

                    If IsDBNull(.Rows(i).Item("IDControllo")) Then
                        Dim c1 As New ArrayList
                        Dim c2 As New ArrayList

                        For Each colonnadb As ColonnaDb In _nomicolonne.ToArray(GetType(ColonnaDb))
                            c1.Add(colonnadb.Nome)
                            ' Descrizione was already passed through Globale.PreparaTestoSql when
                            ' the list was built, so it is quoted as it is. Other values have
                            ' their single quotes doubled here.
                            If colonnadb.Nome.ToUpper = "DESCRIZIONE" Then
                                c2.Add("'" & colonnadb.Valore & "'")
                            Else
                                c2.Add("'" & Replace(Convert.ToString(colonnadb.Valore), "'", "''") & "'")
                            End If
                        Next

                        TagX = "INSERT INTO tbl_ListaControlli (" & String.Join(", ", CType(c1.ToArray(GetType(String)), String())) & ") values (" & String.Join(",", CType(c2.ToArray(GetType(String)), String())) & ")"

                    Else
                        Dim c4 As New ArrayList
                        For Each colonnadb As ColonnaDb In _nomicolonne.ToArray(GetType(ColonnaDb))
                            If colonnadb.Nome.ToUpper = "DESCRIZIONE" Then
                                c4.Add(colonnadb.Nome & "=" & "'" & colonnadb.Valore & "'")
                            Else
                                c4.Add(colonnadb.Nome & "=" & "'" & Replace(Convert.ToString(colonnadb.Valore), "'", "''") & "'")
                            End If
                        Next
                        ' The UPDATE assigns every collected column, so the database row is
                        ' overwritten with the full state of the DataRow.
                        TagX = "UPDATE tbl_ListaControlli SET " & String.Join(", ", CType(c4.ToArray(GetType(String)), String())) & " WHERE IDControllo = " & .Rows(i).Item("IDControllo")
                    End If
                    Globale.Db.execQuery(TagX)
                End If
            Next

        End With

        Return True

    End Function

    ''' <summary>
    ''' Checks the grids and detail tables before saving and returns False at the first failure,
    ''' reporting it through Globale.WaitError. In order it checks that filled environment rows stay
    ''' within the limit and are complete, and that environment ids are unique. It then checks that
    ''' each non-empty control has a type, name, position, tag value and, where required, a command.
    ''' </summary>
    Private Function controlladati() As Boolean
        'applicazione regole di validazione:

        'regola 1: tutte le righe di più alto livello devono essere piene (per facilità di definizione delle regole)
        Dim i As Integer
        Dim k As Integer

        For i = 0 To GAmbienti.ActiveSheet.Rows.Count - 1
            If Not RigaVuota(i) Then
                If i > Globale.MaxAmbienti Then
                    Globale.WaitError(Globale.Traduci("ID_MSGAMB0005"))
                    Return False
                End If
                If Not RigaValida(i) Then
                    Globale.WaitError(Globale.Traduci("ID_MSGAMB0006"))
                    Return False
                End If
            End If
        Next

        'regola 2: Il codice di ogni ambiente deve essere univoco
        For i = 0 To GAmbienti.ActiveSheet.Rows.Count - 1
            For k = i + 1 To GAmbienti.ActiveSheet.Rows.Count - 1
                ' Compares every pair of trimmed ids and ignores blanks. The message gives both
                ' rows as 1-based numbers.
                If (Trim(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text) <> "" And Trim(GAmbienti.ActiveSheet.Cells(k, AmbientiCol.IDAmbiente).Text) <> "") AndAlso Trim(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text) = Trim(GAmbienti.ActiveSheet.Cells(k, AmbientiCol.IDAmbiente).Text) Then
                    Globale.WaitError(Globale.Traduci("ID_MSGAMB0007", i + 1, k + 1))
                    Return False
                End If
            Next
        Next

        Dim tabdeta As String

        'regola 4: Tutti i dati devono essere completi
        For i = 0 To GAmbienti.ActiveSheet.Rows.Count - 1
            If Not RigaVuota(i) Then
                tabdeta = "T" & GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Contatore).Text
                ' Going over MaxElementiPerAmbiente only shows a message, and validation
                ' continues.
                If dspunti.Tables(tabdeta).Rows.Count > Globale.MaxElementiPerAmbiente Then
                    MsgBox(Globale.Traduci("ID_MSGAMB0061", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text), MsgBoxStyle.Critical)
                End If

                For k = 0 To dspunti.Tables(tabdeta).Rows.Count - 1
                    With dspunti.Tables(tabdeta).Rows(k)

                        If Not RigaDiDatasetVuotaDettaglio(dspunti.Tables(tabdeta).Rows(k)) Then

                            Dim dummy As String = ""
                            If Not IsDBNull(.Item("Icona")) Then dummy = CStr(.Item("Icona"))
                            If Trim(dummy) = "" Then
                                Globale.WaitError(Globale.Traduci("ID_MSGAMB0009", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text))
                                Return False
                            End If
                            ' Control types 8, 6, 16 and 22 need a name, a position and a tag,
                            ' taken from ElencoTags when TipoTag is VG and from Tag otherwise. All
                            ' other types also need a tag, from Tag or ElencoTags by TipoTag, and
                            ' a command in TipoElemento.
                            Select Case dummy
                                Case "8", "6", "16", 22
                                    dummy = ""
                                    dummy = ""
                                    If Not IsDBNull(.Item("Nome")) Then dummy = CStr(.Item("Nome"))
                                    If dummy = "" Then
                                        Globale.WaitError(Globale.Traduci("ID_MSGAMB0010", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text))
                                        Return False
                                    End If
                                    dummy = ""
                                    If Not IsDBNull(.Item("Posizione")) Then dummy = CStr(.Item("Posizione"))
                                    If dummy = "" Then
                                        Globale.WaitError(Globale.Traduci("ID_MSGAMB0011", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text))
                                        Return False
                                    End If


                                    If .Item("TipoTag") = "VG" Then

                                        dummy = ""
                                        If Not IsDBNull(.Item("ElencoTags")) Then dummy = .Item("ElencoTags")
                                    Else
                                        dummy = ""
                                        If Not IsDBNull(.Item("Tag")) Then dummy = .Item("Tag")
                                    End If

                                    If dummy = "" Then
                                        Globale.WaitError(Globale.Traduci("ID_MSGAMB0012", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text, k + 1))
                                        Return False
                                    End If

                                Case Else
                                    Dim dummy2 As String = ""
                                    dummy2 = ""
                                    If Not IsDBNull(.Item("Nome")) Then dummy2 = CStr(.Item("Nome"))
                                    If dummy2 = "" Then
                                        Globale.WaitError(Globale.Traduci("ID_MSGAMB0013", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text, k + 1))
                                        Return False
                                    End If
                                    dummy2 = ""
                                    If Not IsDBNull(.Item("Posizione")) Then dummy2 = CStr(.Item("Posizione"))
                                    If dummy2 = "" Then
                                        Globale.WaitError(Globale.Traduci("ID_MSGAMB0014", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text, k + 1))
                                        Return False
                                    End If

                                    If .Item("TipoTag") = "" Then

                                        dummy2 = ""
                                        If Not IsDBNull(.Item("Tag")) Then dummy2 = CStr(.Item("Tag"))
                                        If dummy2 = "" Then
                                            Globale.WaitError(Globale.Traduci("ID_MSGAMB0015", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text, k + 1))
                                            Return False
                                        End If
                                    Else
                                        dummy2 = ""
                                        If Not IsDBNull(.Item("ElencoTags")) Then dummy2 = .Item("ElencoTags")

                                        If dummy2 = "" Then
                                            Globale.WaitError(Globale.Traduci("ID_MSGAMB0016", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text, k + 1))
                                            Return False
                                        End If
                                    End If

                                    dummy2 = ""
                                    If Not IsDBNull(.Item("TipoElemento")) Then dummy2 = CStr(.Item("TipoElemento"))
                                    If dummy2 = "" Then
                                        Globale.WaitError(Globale.Traduci("ID_MSGAMB0017", GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text, k + 1))
                                        Return False
                                    End If

                            End Select
                        End If
                    End With
                Next
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Validates, then rewrites the configuration in one database transaction. It deletes
    ''' environments and controls whose ids are no longer in the grid, re-inserts every filled
    ''' environment row into tbl_menu, and saves its controls through SalvaPagine. An exception in
    ''' the save loop rolls the transaction back and reports the grid row being saved.
    ''' </summary>
    Private Function SalvaDati() As Boolean
        'salva l'array dei dati nel db


        'verifica la correttezza dei datii

        If Not controlladati() Then Return False

        Dim TagX As String = ""
        Dim righedaeliminare As New ArrayList

        Dim i As Integer
        Dim j As Integer

        'verifica quali righe cancellare dal DB (riga 0 nel caso tutto sia stato cancellato o nelle righe effettivamente cancellate)
        For i = 0 To GAmbienti.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
            If GAmbienti.ActiveSheet.Cells(i, 1).Text <> "" Then righedaeliminare.Add(Replace(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text, "'", "''"))
        Next

        'cancella dalla tabella i punti cancellati componendo apposita istruzione sql
        'prendendo in considerazione le righe cancellate
        Globale.Db.BeginTransaction()
        ' When no rows are kept, both tables are emptied completely.
        If righedaeliminare.Count > 0 Then
            TagX = "DELETE FROM tbl_menu WHERE " & "IDAmbiente not in ('" & String.Join("','", CType(righedaeliminare.ToArray(GetType(String)), String())) & "')"
            Globale.Db.execQuery(TagX)
            TagX = "DELETE FROM tbl_ListaControlli WHERE " & "IDAmbiente not in ('" & String.Join("','", CType(righedaeliminare.ToArray(GetType(String)), String())) & "')"
            Globale.Db.execQuery(TagX)


        Else
            TagX = "DELETE FROM tbl_menu "
            Globale.Db.execQuery(TagX)
            TagX = "DELETE FROM tbl_ListaControlli "
            Globale.Db.execQuery(TagX)
        End If


        Dim TestoErrore As String = ""
        Try

            For i = 0 To GAmbienti.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)

                TestoErrore = "Riga " & i & ", : " & vbCr & vbLf

                If GAmbienti.ActiveSheet.Cells(i, 1).Text <> "" Then
                    TagX = "insert into tbl_menu (IDAmbiente, Descrizione, Posizione, Icona, TipoAmbiente, bInScenario, NascondiInWeb"
                    If Globale.UseMultiLangControls Then
                        TagX = TagX & ",DSC1,DSC2,DSC4,DSC7,DSC8"
                    End If
                    TagX = TagX & ") values ("
                    TagX = TagX & "'" & Replace(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text, "'", "''") & "'"
                    TagX = TagX & ",'" & Globale.PreparaTestoSql(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text) & "'"
                    TagX = TagX & ",'" & Replace(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Posizione).Text, "'", "''") & "'"
                    ' The TipoAmbiente cell holds a combo index into dsTipiAmbiente. Both the
                    ' stored icon and the type id are read from that row.
                    TagX = TagX & ",'" & dsTipiAmbiente.Tables(0).Rows(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.TipoAmbiente).Value).Item("IconaDefault") & "'"
                    TagX = TagX & ",'" & dsTipiAmbiente.Tables(0).Rows(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.TipoAmbiente).Value).Item("id") & "'"

                    ' Check-box cells are accepted as set when they hold either True or 1.
                    If GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Scenari).Value = True Or GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Scenari).Value = 1 Then
                        TagX = TagX & ",1"
                    Else
                        TagX = TagX & ",0"
                    End If

                    If GAmbienti.ActiveSheet.Cells(i, AmbientiCol.NascondiWeb).Value = True Or GAmbienti.ActiveSheet.Cells(i, AmbientiCol.NascondiWeb).Value = 1 Then
                        TagX = TagX & ",1"
                    Else
                        TagX = TagX & ",0"
                    End If

                    If Globale.UseMultiLangControls Then
                        TagX = TagX & ",'" & Globale.PreparaTestoSql(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc1).Text) & "'"
                        TagX = TagX & ",'" & Globale.PreparaTestoSql(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc2).Text) & "'"
                        TagX = TagX & ",'" & Globale.PreparaTestoSql(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc4).Text) & "'"
                        TagX = TagX & ",'" & Globale.PreparaTestoSql(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc7).Text) & "'"
                        TagX = TagX & ",'" & Globale.PreparaTestoSql(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc8).Text) & "'"
                    End If

                    TagX = TagX & ")"

                    'esegue un update fittizzio per evitare problemi se viene modificato il codice ambiente 
                    Globale.Db.execQuery("UPDATE tbl_menu SET IDAmbiente = '-" & Replace(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text, "'", "''") & "' WHERE IDAmbiente = '" & Replace(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text, "'", "''") & "'")
                    Globale.Db.execQuery(TagX)
                    Globale.Db.execQuery("DELETE FROM tbl_menu WHERE IDAmbiente = '-" & Replace(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text, "'", "''") & "'")

                    ' Contatore picks the dspunti table, and IDAmbiente becomes the IDAmbiente of
                    ' the saved controls.
                    SalvaPagine(CInt(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Contatore).Value), CInt(GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Value))

                End If

            Next

        Catch ex As Exception
            Globale.Db.RollbackTransaction()
            Globale.WaitError(TestoErrore & ex.Message)
            Return False
        End Try

        Globale.Db.CommitTransaction()
        Return True
    End Function

    Private Sub GAmbienti_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Deletes the active environment row after confirmation. When its table holds controls, the
    ''' detail rows are removed one at a time from both the grid and the table. The environment row
    ''' is then removed, and LeaveCell, posted with BeginInvoke, reloads the detail grid for the new
    ''' active row.
    ''' </summary>
    Private Sub CancellaRigaAmbienti()
        If RigaVuota(GAmbienti.ActiveSheet.ActiveRowIndex) Then
            MsgBox(Globale.Traduci("ID_MSGAMB0018"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim Pagina As String
        If dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text).Rows.Count > 0 Then
            'richchiede conferma se la riga contiene punti
            If MsgBox(Globale.Traduci("ID_MSGAMB0019", CStr(GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Nome).Value)), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim riga1 As System.Data.DataRow

                '*******************************************************
                'cancellazione righe nel detaglio
                '*******************************************************

                While GDettaglio.ActiveSheet.Cells(GDettaglio.ActiveSheet.ActiveRowIndex, PuntiCol.ID).Value
                    Dim i3 As Integer = 0
                    For Each riga1 In dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text).Rows
                        If riga1.Item("id") = GDettaglio.ActiveSheet.Cells(GDettaglio.ActiveSheet.ActiveRowIndex, PuntiCol.ID).Value Then
                            Exit For
                        End If
                        i3 = i3 + 1
                    Next
                    dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text).Rows.RemoveAt(i3)
                    GDettaglio.ActiveSheet.Rows.Remove(GDettaglio.ActiveSheet.ActiveRowIndex, 1)
                    If GDettaglio.ActiveSheet.RowCount = 0 Then Exit While
                End While

                Dim riga As Integer = GAmbienti.ActiveSheet.ActiveRowIndex
                GAmbienti.ActiveSheet.Rows.Remove(riga, 1)
                AbilitaGrigliaDettaglio(GAmbienti.ActiveSheet.ActiveRowIndex)
                ' OnLeaveCell stops GAmbienti_LeaveCell from posting a second reload until the
                ' posted LeaveCell has run.
                OnLeaveCell = True
                Dim args(0) As Object
                args(0) = GAmbienti.ActiveSheet.ActiveRowIndex
                Me.BeginInvoke(New DelegateLeaveCell(AddressOf LeaveCell), args)
            End If
        Else
            Pagina = CStr(GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Nome).Value)
            If Pagina Is Nothing Then Pagina = ""
            If MsgBox(Globale.Traduci("ID_MSGAMB0020", Pagina), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                GAmbienti.ActiveSheet.Rows.Remove(GAmbienti.ActiveSheet.ActiveRowIndex, 1)
                AbilitaGrigliaDettaglio(GAmbienti.ActiveSheet.ActiveRowIndex)
                OnLeaveCell = True
                Dim args(0) As Object
                args(0) = GAmbienti.ActiveSheet.ActiveRowIndex
                Me.BeginInvoke(New DelegateLeaveCell(AddressOf LeaveCell), args)
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, throws away edits by reloading everything from the database through the
    ''' shared worker.
    ''' </summary>
    Private Sub Annulla()
        If MsgBox(Globale.Traduci("ID_MSGAMB0021"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Globale.WorkerReset()
            AddHandler Globale.BackWorker.DoWork, AddressOf AnnullaWithBackWorker
            Globale.WaitStart(Globale.Traduci(""), Globale.Traduci(""), False)
        End If
    End Sub

    ''' <summary>
    ''' Runs as the worker's DoWork handler. After a one-second pause it has the UI thread run
    ''' CaricaDati, which rebuilds dspunti and both grids.
    ''' </summary>
    Private Sub AnnullaWithBackWorker(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Application.DoEvents()
        System.Threading.Thread.Sleep(1000)
        Me.Invoke(New MethodInvoker(AddressOf CaricaDati))
    End Sub

    ''' <summary>
    ''' Turns an environment type id into its index in dsTipiAmbiente and in the type combo. For an
    ''' unknown id it shows a message and reaches its end without Return, so it yields the Integer
    ''' default 0.
    ''' </summary>
    Private Function TrovaIndiceAmbiente(ByVal IDAmbiente As Integer) As Integer
        Dim i As Integer
        For i = 0 To dsTipiAmbiente.Tables(0).Rows.Count - 1
            If dsTipiAmbiente.Tables(0).Rows(i).Item("id") = IDAmbiente Then Return i
        Next

        MsgBox(Globale.Traduci("ID_MSGAMB0022", IDAmbiente), MsgBoxStyle.Critical)
    End Function

    ''' <summary>
    ''' Finds the position of a command id in the row's ElencoComandi list, comparing each non-empty
    ''' element with the id through implicit conversion. For example, "6-9-" and id 9 give 1. If the
    ''' id is not found, the id and the 1-based row are reported and the Integer default 0 is
    ''' returned.
    ''' </summary>
    Private Function TrovaIndiceComando(ByVal riga As Integer, ByVal IDComando As Integer) As Integer
        Dim puntivirgola() As String = Split(GDettaglio.ActiveSheet.Cells(riga, PuntiCol.ElencoComandi).Text, "-")
        For i As Integer = 0 To puntivirgola.GetLength(0) - 1
            If puntivirgola(i) <> "" Then
                If puntivirgola(i) = IDComando Then Return i
            End If
        Next
        MsgBox(Globale.Traduci("ID_MSGAMB0023", IDComando, riga + 1), MsgBoxStyle.Critical)
    End Function

    ''' <summary>
    ''' Rebuilds all data on the UI thread. It resets the grid to MaxNumeroAmbienti rows, sets each
    ''' row's Contatore to its index and creates a matching empty table T0, T1 and so on. It fills
    ''' environment rows from tbl_menu ordered by position and each row's table from
    ''' tbl_ListaControlli. Finally it shows the first environment's controls. Detail ids restart
    ''' from 1.
    ''' </summary>
    Private Sub CaricaDati()
        LoadingData = True
        dspunti.Tables.Clear()

        Dim k As Integer


        GAmbienti.ActiveSheet.RowCount = 0
        ' Setting the row count to zero first clears the values and cell types of the previous
        ' load.
        GAmbienti.ActiveSheet.RowCount = MaxNumeroAmbienti

        Dim cmb As ComboBoxCellType

        cmb = New ComboBoxCellType
        cmb.EditorValue = EditorValue.Index
        cmb.Items = AmbientiTipo
        GAmbienti.ActiveSheet.Columns(AmbientiCol.TipoAmbiente).CellType = cmb


        For k = 0 To GAmbienti.ActiveSheet.RowCount - 1
            Application.DoEvents()
            GAmbienti.ActiveSheet.Cells(k, AmbientiCol.Contatore).Value = k
            Dim i3 As String = "T" & k.ToString
            ' Columns are added without a type, so every column holds strings. Boolean flags and
            ' numbers are stored as their text form.
            dspunti.Tables.Add(i3)
            dspunti.Tables(i3).Columns.Add("Pagina")
            dspunti.Tables(i3).Columns.Add("IDControllo")
            dspunti.Tables(i3).Columns.Add("TipoElemento")
            dspunti.Tables(i3).Columns.Add("Nome")
            dspunti.Tables(i3).Columns.Add("Posizione")
            dspunti.Tables(i3).Columns.Add("Tag")
            dspunti.Tables(i3).Columns.Add("Icona")
            dspunti.Tables(i3).Columns.Add("Id")
            dspunti.Tables(i3).Columns.Add("TipoTag")
            dspunti.Tables(i3).Columns.Add("ElencoComandi")
            dspunti.Tables(i3).Columns.Add("ElencoTags")
            dspunti.Tables(i3).Columns.Add("FlagScenari")
            dspunti.Tables(i3).Columns.Add("RequirePassword")
            dspunti.Tables(i3).Columns.Add("NascondiInWeb")

            dspunti.Tables(i3).Columns.Add("DSC1")
            dspunti.Tables(i3).Columns.Add("DSC2")
            dspunti.Tables(i3).Columns.Add("DSC4")
            dspunti.Tables(i3).Columns.Add("DSC7")
            dspunti.Tables(i3).Columns.Add("DSC8")
        Next

        Dim i As Integer
        GAmbienti.ActiveSheet.Columns(AmbientiCol.IDAmbiente).Visible = False
        ' The Lang parameter defaults to 1. It chooses which description slot receives Descrizione
        ' below.
        Dim lingua As Integer = Convert.ToInt32(Globale.LeggiParametro("Lang", "1"))

        iddettaglio = 0
        Dim dsLoc As DataSet
        dsLoc = New System.Data.DataSet
        Globale.Db.readQuery("select * from tbl_menu order by POSIZIONE ", dsLoc)
        i = 0
        ' Menu rows fill grid rows in load order, so loaded row i matches table T i, whose
        ' Contatore is also i.
        For Each riga As System.Data.DataRow In dsLoc.Tables(0).Rows
            Application.DoEvents()
            GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Nome).Text = riga.Item("Descrizione")
            GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Posizione).Text = riga.Item("Posizione")
            GAmbienti.ActiveSheet.Cells(i, AmbientiCol.IDAmbiente).Text = riga.Item("IDAmbiente")
            GAmbienti.ActiveSheet.Cells(i, AmbientiCol.TipoAmbiente).Value = TrovaIndiceAmbiente(riga.Item("TipoAmbiente"))

            If Not IsDBNull(riga.Item("BInScenario")) Then GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Scenari).Value = riga.Item("BInScenario")
            If Not IsDBNull(riga.Item("NascondiInWeb")) Then GAmbienti.ActiveSheet.Cells(i, AmbientiCol.NascondiWeb).Value = riga.Item("NascondiInWeb")

            If Globale.UseMultiLangControls Then

                GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc1).Value = riga.Item("DSC1")
                GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc2).Value = riga.Item("DSC2")
                GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc4).Value = riga.Item("DSC4")
                GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc7).Value = riga.Item("DSC7")
                GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc8).Value = riga.Item("DSC8")

                ' Descrizione overwrites the description slot of the current language, with slot 1
                ' as the default. For example, Lang 4 writes it into Dsc4.
                Select Case lingua
                    Case 2
                        GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc2).Value = riga.Item("Descrizione")
                    Case 4
                        GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc4).Value = riga.Item("Descrizione")
                    Case 7
                        GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc7).Value = riga.Item("Descrizione")
                    Case 8
                        GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc8).Value = riga.Item("Descrizione")
                    Case Else
                        GAmbienti.ActiveSheet.Cells(i, AmbientiCol.Dsc1).Value = riga.Item("Descrizione")
                End Select
            End If

            ' The row's id and position are already set, so this call only sets the icon and the
            ' detail-grid state for the row.
            AggiornaIconaAmbienti(i)

            'carica i dati di dettaglio
            Dim dsdett As DataSet
            dsdett = New DataSet
            Globale.Db.readQuery("select * from tbl_ListaControlli where IDAmbiente='" & riga.Item("IDAmbiente").ToString & "' ORDER BY POSIZIONE,DESCRIZIONE", dsdett)
            For j As Integer = 0 To dsdett.Tables(0).Rows.Count - 1
                Application.DoEvents()
                Dim r12 As System.Data.DataRow
                r12 = dspunti.Tables("T" & i.ToString).NewRow
                r12.Item("Pagina") = dsdett.Tables(0).Rows(j).Item("IDAmbiente")
                r12.Item("IDControllo") = dsdett.Tables(0).Rows(j).Item("IDControllo")
                r12.Item("TipoElemento") = dsdett.Tables(0).Rows(j).Item("TipoControllo")
                r12.Item("Nome") = dsdett.Tables(0).Rows(j).Item("Descrizione")
                r12.Item("Posizione") = dsdett.Tables(0).Rows(j).Item("Posizione")
                r12.Item("Tag") = dsdett.Tables(0).Rows(j).Item("Tag")
                ' Tag and ElencoTags both receive the stored Tag, because SalvaPagine writes
                ' either of them back to the same column depending on TipoTag. TipoTag and
                ' ElencoComandi start empty and are rebuilt in the grid when the environment is
                ' shown.
                r12.Item("ElencoTags") = dsdett.Tables(0).Rows(j).Item("Tag")
                r12.Item("Icona") = dsdett.Tables(0).Rows(j).Item("Icona")
                iddettaglio += 1
                r12.Item("id") = iddettaglio
                r12.Item("TipoTag") = ""
                r12.Item("ElencoComandi") = ""

                If Not IsDBNull(dsdett.Tables(0).Rows(j).Item("bInScenario")) Then r12.Item("FlagScenari") = Convert.ToBoolean(dsdett.Tables(0).Rows(j).Item("bInScenario"))

                If Not IsDBNull(dsdett.Tables(0).Rows(j).Item("RequirePassword")) Then r12.Item("RequirePassword") = Convert.ToBoolean(dsdett.Tables(0).Rows(j).Item("RequirePassword"))

                If Not IsDBNull(dsdett.Tables(0).Rows(j).Item("NascondiInWeb")) Then r12.Item("NascondiInWeb") = Convert.ToBoolean(dsdett.Tables(0).Rows(j).Item("NascondiInWeb"))

                dspunti.Tables("T" & i.ToString).Rows.Add(r12)


                ' ReDim Preserve can only grow the last dimension, which is why each control is a
                ' column of m_Punti. j restarts at 0 for every environment.
                ReDim Preserve m_Punti(0 To 5, j)
                m_Punti(0, j) = dsdett.Tables(0).Rows(j).Item("IDAmbiente")
                m_Punti(1, j) = dsdett.Tables(0).Rows(j).Item("TipoControllo")
                m_Punti(2, j) = dsdett.Tables(0).Rows(j).Item("Descrizione")
                m_Punti(3, j) = dsdett.Tables(0).Rows(j).Item("Posizione")
                m_Punti(4, j) = dsdett.Tables(0).Rows(j).Item("Tag")
                m_Punti(5, j) = dsdett.Tables(0).Rows(j).Item("Icona") - 1

                If Globale.UseMultiLangControls Then

                    r12.Item("DSC1") = dsdett.Tables(0).Rows(j).Item("DSC1")
                    r12.Item("DSC2") = dsdett.Tables(0).Rows(j).Item("DSC2")
                    r12.Item("DSC4") = dsdett.Tables(0).Rows(j).Item("DSC4")
                    r12.Item("DSC7") = dsdett.Tables(0).Rows(j).Item("DSC7")
                    r12.Item("DSC8") = dsdett.Tables(0).Rows(j).Item("DSC8")

                End If

            Next
            i = i + 1
        Next
        ' LoadingData is lowered before AggiornaDettaglio, which raises and lowers it again on its
        ' own.
        LoadingData = False
        GAmbienti.ActiveSheet.ActiveRowIndex = 0
        AggiornaDettaglio(0, True)
    End Sub

    ''' <summary>
    ''' After confirmation, removes the active detail row and its DataRow. The grid's ID cell is the
    ''' only link between them, so the DataRow is found by a linear search on id before the grid row
    ''' is removed.
    ''' </summary>
    Private Sub CancellaRigaDettaglio()
        'ATTENZIONE QUESTA ROUTINE deve cancellare anche dalla tabella 
        If RigaVuotaDettaglio(GDettaglio.ActiveSheet.ActiveRowIndex) Then
            MsgBox(Globale.Traduci("ID_MSGAMB0024"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If MsgBox(Globale.Traduci("ID_MSGAMB0025", GDettaglio.ActiveSheet.Cells(GDettaglio.ActiveSheet.ActiveRowIndex, PuntiCol.Nome).Text), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Dim i3 As Integer = 0
            Dim riga1 As System.Data.DataRow
            For Each riga1 In dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text).Rows
                If riga1.Item("id") = GDettaglio.ActiveSheet.Cells(GDettaglio.ActiveSheet.ActiveRowIndex, PuntiCol.ID).Value Then
                    Exit For
                End If
                i3 = i3 + 1
            Next
            dspunti.Tables("T" & GAmbienti.ActiveSheet.Cells(GAmbienti.ActiveSheet.ActiveRowIndex, AmbientiCol.Contatore).Text).Rows.RemoveAt(i3)

            GDettaglio.ActiveSheet.Rows.Remove(GDettaglio.ActiveSheet.ActiveRowIndex, 1)
        End If
    End Sub

    ''' <summary>
    ''' Typing in an environment row enables or disables the detail grid at once, according to
    ''' whether the row is still empty.
    ''' </summary>
    Private Sub GAmbienti_EditChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GAmbienti.EditChange
        If RigaVuota(e.Row) Then
            GDettaglio.Enabled = False
        Else
            GDettaglio.Enabled = True
        End If

    End Sub

    Private lastAmbientiRow As Integer = -1
    ''' <summary>
    ''' True while a posted LeaveCell has not run yet. During that time, moving to another
    ''' environment row is cancelled.
    ''' </summary>
    Private OnLeaveCell As Boolean = False
    ''' <summary>
    ''' Moving within the same row only marks the data as changed. Moving to another row posts
    ''' LeaveCell with BeginInvoke, so the detail reload runs after the grid has finished changing
    ''' its active cell.
    ''' </summary>
    Private Sub GAmbienti_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles GAmbienti.LeaveCell
        If e.NewRow = e.Row Then
            DatiModificati = True
            Exit Sub
        End If

        If OnLeaveCell Then
            e.Cancel = True
            Exit Sub
        End If
        OnLeaveCell = True
        Dim args(0) As Object
        args(0) = e.NewRow
        Me.BeginInvoke(New DelegateLeaveCell(AddressOf LeaveCell), args)
    End Sub

    ''' <summary>
    ''' Disables the form during the reload. The detail grid is reloaded only when the new row has a
    ''' type index of 0 or more. OnLeaveCell is cleared afterwards so the next row change is
    ''' allowed.
    ''' </summary>
    Private Sub LeaveCell(ByVal NewRow As Integer)
        Me.Enabled = False
        If NewRow >= 0 Then
            If GAmbienti.ActiveSheet.Cells(NewRow, AmbientiCol.TipoAmbiente).Value >= 0 Then
                AggiornaDettaglio(NewRow, True)
                If RigaVuota(NewRow) Then
                    GDettaglio.Enabled = False
                Else
                    GDettaglio.Enabled = True
                End If
            End If
        End If
        OnLeaveCell = False
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Half-transparent panel that ShowTransparetWaitPanel docks over the main form while saving
    ''' the current cursor. HideTransparetWaitPanel hides the panel and restores that cursor.
    ''' </summary>
    Friend WithEvents pnlLock As HalfTransparencyPanel = New HalfTransparencyPanel(130, Color.White)
    Private oldCursor As Cursor = Me.Cursor

    Private Sub ShowTransparetWaitPanel()
        pnlLock.Dock = DockStyle.Fill
        pnlLock.Visible = True
        pnlLock.BringToFront()
        My.Forms.FormPrincipale.Controls.Add(pnlLock)
        pnlLock.BringToFront()
        oldCursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub HideTransparetWaitPanel()
        pnlLock.Visible = False
        Me.Cursor = oldCursor
    End Sub

    ''' <summary>
    ''' Buttons are dispatched by their upper-cased Tag text. SALVA runs SalvaDati through
    ''' WorkerSalvaDati on the shared worker, ANNULLA reloads after confirmation, and ESCI closes
    ''' the form.
    ''' </summary>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "SALVA"
                Globale.WorkerReset()
                AddHandler Globale.BackWorker.DoWork, AddressOf WorkerSalvaDati
                Globale.WaitStart(Globale.Traduci(""), Globale.Traduci("ID_MSGAMB0032"), False)
            Case "ANNULLA"
                Annulla()
            Case "ESCI"
                ChiudiFormAmbienti()
        End Select

    End Sub

    ''' <summary>
    ''' Closing goes through Ambienti_FormClosing, which can cancel it when there are unsaved
    ''' changes.
    ''' </summary>
    Private Function ChiudiFormAmbienti() As Boolean
        Me.Close()
    End Function

    ''' <summary>
    ''' The delete button of the environments toolbar removes the active environment row.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "ELIMINA"
                CancellaRigaAmbienti()
        End Select
    End Sub

    ''' <summary>
    ''' The delete button of the detail toolbar removes the active control row.
    ''' </summary>
    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "ELIMINA"
                CancellaRigaDettaglio()
        End Select

    End Sub

    ''' <summary>
    ''' Signature used to post LeaveCell through BeginInvoke, with the target row as its only
    ''' argument.
    ''' </summary>
    Private Delegate Sub DelegateLeaveCell(ByVal NewRow As Integer)


    ''' <summary>
    ''' Any click in the detail grid marks the data as changed, even when nothing is edited.
    ''' </summary>
    Private Sub GDettaglio_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles GDettaglio.CellClick
        DatiModificati = True
    End Sub


    ''' <summary>
    ''' Runs as the worker's DoWork handler. The dirty flag is cleared only when both validation and
    ''' the transaction succeed.
    ''' </summary>
    Private Sub WorkerSalvaDati(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        If SalvaDati() Then DatiModificati = False
    End Sub

    Private Sub GAmbienti_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GAmbienti.MouseClick

    End Sub
End Class
