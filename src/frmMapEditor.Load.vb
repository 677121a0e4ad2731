Imports System.Data
Imports FarPoint.Win.Spread

Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the form before the project loads. It sets up the style, toolbar texts and the room
    ''' list, builds the icon folder paths and fills both image lists. It runs on the UI thread,
    ''' before the background load starts.
    ''' </summary>
    Private Sub CaricaInizio_1()
        Me.BackColor = stile.MdiBackColor
        stile.ImpostaGradiendMenu(ToolStrip1)
        definitoDaSalvare = False
        TraduciForm()
        PictureBox1.Size = New Size(800, 600)
        TextBox3.Text = "Connesso a: '" & My.Settings.DBHost & "' Database: '" & My.Settings.DBName & "' Utente: '" & My.Settings.userDB & "'"

        ' Lets the form see keys before the focused control does, so the Delete handler in
        ' frmMapEditor_KeyUp fires even while the map list or the control list has focus.
        Me.KeyPreview = True
        curWebLang = Convert.ToInt32(LeggiParametro("Lang", "1"))
        ' While loading is True, AggiornaControlliAmbiente returns at once. Binding the DataSource
        ' just below can raise SelectedIndexChanged before the image lists exist.
        loading = True
        PictureBox1.AllowDrop = True
        Dim ds As DataSet = New DataSet()
        CentralControl.cu.readQuery("select * from tbl_menu order by posizione", ds)
        cmbAmbienti.DataSource = ds.Tables(0)
        cmbAmbienti.ValueMember = "idambiente"
        cmbAmbienti.DisplayMember = "Descrizione"

        application_path = My.Application.Info.DirectoryPath & "\" & "skin\"

        ' Replaces the path set on the line above. The chain below ends in
        ' "<app>\res\map\skin\galtero\32\32_", where the trailing "32_" is a file-name prefix.
        ' CaricaIcona appends names straight to it, so "termostato.png" becomes
        ' "...\32\32_termostato.png".
        application_path = IO.Path.Combine(My.Application.Info.DirectoryPath, "res", "map", "skin")
        icon_forms_folder = application_path
        application_path = IO.Path.Combine(application_path, "galtero")
        path_img_luc_sma = IO.Path.Combine(application_path, "32", "32_")
        path_img_luc_lar = IO.Path.Combine(application_path, "32U", "32_")
        path_img_scen = IO.Path.Combine(application_path, "32FC", "32_")
        path_img_scen_menu = IO.Path.Combine(application_path, "65", "65_")
        ' application_path ends with the same value as path_img_luc_sma. As a result,
        ' CaricaIcona's default branch reads the same folder whether Width32 is True or False.
        application_path = IO.Path.Combine(application_path, "32", "32_")

        ' Must run after the paths above are set, because CaricaIcona builds every file name from
        ' them.
        CaricaIcone()
        loading = False
        ' Called explicitly because the index may already be 0 after binding. Setting it to the
        ' same value raises no change event, so the list would otherwise stay empty.
        If (cmbAmbienti.Items.Count > 0) Then
            cmbAmbienti.SelectedIndex = 0
            AggiornaControlliAmbiente()
        End If

        ' Without the design folder, the parameter, camera, map size and background image tools
        ' are switched off, along with camera association.
        If Not (IO.Directory.Exists(DesignApplicationPath)) Then
            ToolStripButtonParametri.Enabled = False
            ToolStripButtonTelecamere.Enabled = False
            ToolStripButtonDimensioniMappa.Enabled = False
            ToolStripButtonImmagineSfondo.Enabled = False
            btnAssTelecamere.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' DoWork handler for the shared background worker, so it runs off the UI thread. Clearing
    ''' Attesacaricamento after ApriProgetto signals that the project load is done.
    ''' </summary>
    Private Sub CaricaInizio(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ApriProgetto()
        Attesacaricamento = False
    End Sub
    ''' <summary>
    ''' Runs CaricaInizio_1 synchronously, then starts the project load as a background job behind
    ''' the wait window. The image button starts disabled.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        btnCaricaImmagine.Enabled = False
        CaricaInizio_1()
        Attesacaricamento = True
        ' The worker is reset before CaricaInizio is attached as its DoWork handler. WaitStart
        ' then runs the job while the wait window is shown.
        CentralControl.WorkerReset()
        AddHandler CentralControl.BackWorker.DoWork, AddressOf CaricaInizio
        CentralControl.WaitStart(CentralControl.dd(""), "", True, Nothing)
        Me.WindowState = FormWindowState.Maximized
        SplitContainer1.SplitterDistance = 500
        ' Replaces the 800x600 size set in CaricaInizio_1 with the panel size less 10 pixels.
        ' CaricaControlliMappa turns the stored percentages into pixels against this width and
        ' height.
        PictureBox1.Width = Me.pnlMappa.Width - 10
        PictureBox1.Height = Me.pnlMappa.Height - 10
    End Sub

    ''' <summary>
    ''' Copies each map's camera id from tbl_mappeambienti into the in-memory map table. Single
    ''' quotes in the id are doubled. COALESCE turns a null camera into empty text. Maps with no
    ''' matching row keep their current value.
    ''' </summary>
    Private Sub CaricaAssociazioneTelecamere()
        For Each dr As DataRow In CentralControl.dsm.TabellaAmbienti.Rows
            Dim ds As New DataSet
            If CentralControl.cu.readQuery("select COALESCE(idtelecamera,'') as tele from tbl_mappeambienti where id='" & Convert.ToString(dr.Item("id")).Replace("'", "''") & "'", ds) > 0 Then
                dr.Item("idtelecamera") = ds.Tables(0).Rows(0).Item(0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills both image lists under the keys that AggiornaControlliAmbiente assigns as ImageKey.
    ''' Each Add loads its own image from disk, so the two lists never share an Image object.
    ''' </summary>
    Private Sub CaricaIcone()
        ImageListControlliSmall.Images.Add("Luci", Me.CaricaIcona("1", True))
        ImageListControlliLarge.Images.Add("Luci", Me.CaricaIcona("1", True))

        ImageListControlliSmall.Images.Add("Automatismi", Me.CaricaIcona("10", True))
        ImageListControlliLarge.Images.Add("Automatismi", Me.CaricaIcona("10", True))

        ImageListControlliSmall.Images.Add("Temperatura", Me.CaricaIcona("2", True))
        ImageListControlliLarge.Images.Add("Temperatura", Me.CaricaIcona("2", True))

        ImageListControlliSmall.Images.Add("BTDimmer", Me.CaricaIcona("11", True))
        ImageListControlliLarge.Images.Add("BTDimmer", Me.CaricaIcona("11", True))

        ImageListControlliSmall.Images.Add("Allarme", Me.CaricaIcona("5", True))
        ImageListControlliLarge.Images.Add("Allarme", Me.CaricaIcona("5", True))

        ImageListControlliSmall.Images.Add("AllarmeCentrale", Me.CaricaIcona("9", True))
        ImageListControlliLarge.Images.Add("AllarmeCentrale", Me.CaricaIcona("9", True))

        ImageListControlliSmall.Images.Add("MultiMedia", Me.CaricaIcona("6", True))
        ImageListControlliLarge.Images.Add("MultiMedia", Me.CaricaIcona("6", True))

        ImageListControlliSmall.Images.Add("Scenari", Me.CaricaIcona("14", True))
        ImageListControlliLarge.Images.Add("Scenari", Me.CaricaIcona("14", True))

        ImageListControlliSmall.Images.Add("RGB", Me.CaricaIcona("3", True))
        ImageListControlliLarge.Images.Add("RGB", Me.CaricaIcona("3", True))

        ImageListControlliSmall.Images.Add("BTEnergia", Me.CaricaIcona("12", True))
        ImageListControlliLarge.Images.Add("BTEnergia", Me.CaricaIcona("12", True))

        ImageListControlliSmall.Images.Add("IRRIG", Me.CaricaIcona("17_59", True))
        ImageListControlliLarge.Images.Add("IRRIG", Me.CaricaIcona("17_59", True))

        ImageListControlliSmall.Images.Add("Telecomando", Me.CaricaIcona("20", True))
        ImageListControlliLarge.Images.Add("Telecomando", Me.CaricaIcona("20", True))

        ImageListControlliSmall.Images.Add("Video", Me.CaricaIcona("8", True))
        ImageListControlliLarge.Images.Add("Video", Me.CaricaIcona("8", True))

        ImageListControlliSmall.Images.Add("Ventilazione", Me.CaricaIcona("21", True))
        ImageListControlliLarge.Images.Add("Ventilazione", Me.CaricaIcona("21", True))

        ImageListControlliSmall.Images.Add("Trend", Me.CaricaIcona("22", True))
        ImageListControlliLarge.Images.Add("Trend", Me.CaricaIcona("22", True))
    End Sub

    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag

        ' The dragged data is a fixed string that the drop handler never reads. The drop uses
        ' ControlloSelezionato, which ListView1_SelectedIndexChanged sets, to pick the dscon row.
        ListView1.DoDragDrop("pippo", DragDropEffects.Copy)
    End Sub

    Private Sub PictureBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragEnter
        ' Accepting every drag as Copy is what lets PictureBox1_DragDrop fire. Without it, the
        ' drop is refused.
        e.Effect = DragDropEffects.Copy
    End Sub


    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' Keeps the last pointer position in map client coordinates.
        x_pb = e.X
        y_pb = e.Y
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        Mappa_Nuovo()
    End Sub
    ''' <summary>
    ''' Asks for a new map name, either in several languages or as a single InputBox answer. It
    ''' rejects forbidden characters and duplicate names, then adds the map with the next free id
    ''' and selects it.
    ''' </summary>
    Private Sub Mappa_Nuovo()

        Dim risposta As String = ""
        Dim risposta1 As String = ""
        Dim risposta2 As String = ""
        Dim risposta4 As String = ""

        Dim risposta7 As String = ""
        Dim risposta8 As String = ""

        If CentralControl.UseMultiLangControls Then
            Dim MultiLang As MultiLangDesc
            MultiLang = New MultiLangDesc(64)
            MultiLang.Dsc = ""
            MultiLang.Dsc1 = ""
            MultiLang.Dsc2 = ""
            MultiLang.Dsc4 = ""
            MultiLang.Dsc7 = ""
            MultiLang.Dsc8 = ""

            ' Cancel leaves without changes. In the InputBox path, Cancel returns empty text,
            ' which the empty-name check below skips.
            Dim x As DialogResult = MultiLang.ShowDialog
            If x = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            risposta = MultiLang.Dsc
            risposta1 = MultiLang.Dsc1
            risposta2 = MultiLang.Dsc2
            risposta4 = MultiLang.Dsc4
            risposta7 = MultiLang.Dsc7
            risposta8 = MultiLang.Dsc8


        Else
            risposta = InputBox(CentralControl.dd("ID_MSGIMED042"), CentralControl.dd("ID_MSGIMED043"))
        End If
        ' A name holding @, |, \ or a double quote is refused and the prompt starts again. Each
        ' retry calls Mappa_Nuovo recursively.
        If risposta.IndexOf("@") >= 0 Or risposta.IndexOf("|") >= 0 Or risposta.IndexOf("\") >= 0 Or risposta.IndexOf(Chr(34)) >= 0 Then
            MessageBox.Show(CentralControl.dd("ID_MSGIMED046"))
            Mappa_Nuovo()
            Exit Sub
        End If
        If risposta <> "" Then
            ' The save flag is set before the duplicate check, so a name rejected as a duplicate
            ' still marks the project as changed.
            definitoDaSalvare = True
            For i = 0 To CentralControl.dsm.TabellaAmbienti.Rows.Count - 1
                ' The duplicate check ignores case: "Cucina" clashes with an existing "CUCINA".
                If CentralControl.dsm.TabellaAmbienti.Rows.Item(i).Item("descrizione").ToString.ToUpper = risposta.ToUpper Then
                    MsgBox(CentralControl.dd("ID_MSGIMED023"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Next
            PulisciMappa()
            Dim p As Integer = 0
            Dim count As Integer = 0
            Dim tamb As TipoAmbiente

            ' The new id is one more than the largest id in the list. Ids 1, 4 and 2 give 5. An
            ' empty list gives 1.
            For Each tamb In ListMappe.Items
                If tamb.Id > p Then
                    p = tamb.Id
                End If
            Next
            count = p + 1

            If CentralControl.dsm.MappaAggiungi(count, "", 0, risposta, risposta1, risposta2, risposta4, risposta7, risposta8) Then
                ' While movingmap is True, CaricaControlliMappa returns at once. The map is not
                ' rebuilt while RigeneraListBox refills the list.
                Me.movingmap = True
                RigeneraListBox()
                Me.movingmap = False

                ' Selecting the last entry raises SelectedIndexChanged, which loads that map
                ' through CaricaControlliMappa.
                ListMappe.SelectedIndex = ListMappe.Items.Count - 1
                If MappaAttiva < 0 Then MappaAttiva = 0

            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the background and every icon control from the map, ready for another map to be
    ''' drawn.
    ''' </summary>
    Private Sub PulisciMappa()

        PictureBox1.Image = Nothing
        PictureBox1.Controls.Clear()
    End Sub
    ''' <summary>
    ''' Redraws the selected map, with its background image and one 32x32 icon per control row whose
    ''' ambienteid matches the map's id. With no selection, MappaAttiva is -1 and the map stays
    ''' empty.
    ''' </summary>
    Public Sub CaricaControlliMappa()

        If Me.movingmap = True Then
            Exit Sub
        End If
        PulisciMappa()
        MappaAttiva = ListMappe.SelectedIndex
        If MappaAttiva >= 0 Then
            grpMappa.Text = ListMappe.SelectedItem.Descrizione
            If Not My.Settings.ConfType.ToUpper = "TELTEBEX" Then

                If CentralControl.dsm.TabellaAmbienti.Rows.Count > 0 Then
                    ' Reads the row at the list index. This assumes the list and TabellaAmbienti
                    ' share the same order. An idtelecamera of "1" ticks the default box.
                    cbDefault.Checked = CentralControl.dsm.TabellaAmbienti.Rows(MappaAttiva).Item("idtelecamera").ToString = "1"
                    cbMapType.Checked = CentralControl.dsm.TabellaAmbienti.Rows(MappaAttiva).Item("maptype").ToString = "1"
                End If
            End If

            PictureBox1.Image = CentralControl.dsm.GetImage(CentralControl.dsm.TrovaMappa(MappaAttiva))
            For Each drr As DataRow In CentralControl.dsm.TabellaControlli.Rows
                If drr.Item("ambienteid") = CentralControl.dsm.TrovaMappa(MappaAttiva) Then
                    Try
                        Dim cbtn As New PictureBox
                        cbtn.Width = 32
                        cbtn.Height = 32
                        cbtn.BackColor = Color.Gray
                        ' Turns the stored percentage back into pixels. An X of 25 on an 800-pixel
                        ' map gives Left 200.
                        cbtn.Left = Me.CoordinateOggetto(CentralControl.dsm.XOggetto(drr.Item("idoggetto")), PictureBox1.Width)
                        cbtn.Top = Me.CoordinateOggetto(CentralControl.dsm.YOggetto(drr.Item("idoggetto")), PictureBox1.Height)
                        ' Type 17 with TipoControllo 59 takes the irrigation icon. Every other row
                        ' uses its tagtipo code.
                        If drr.Item("tagtipo") = "17" And drr.Item("TipoControllo") = "59" Then
                            cbtn.Image = CaricaIcona("17_59", False)
                        Else
                            cbtn.Image = CaricaIcona(drr.Item("tagtipo"), False)
                        End If

                        cbtn.SizeMode = PictureBoxSizeMode.StretchImage
                        cbtn.BackColor = Color.Transparent
                        ' The name is the stored idoggetto, the key that mup, mdclick and the
                        ' Delete handler pass to the map data.
                        cbtn.Name = drr.Item("idoggetto")
                        AddHandler cbtn.Click, AddressOf Me.SelezionaPictureBox
                        AddHandler cbtn.MouseMove, AddressOf Me.mmove
                        AddHandler cbtn.MouseDown, AddressOf Me.mdown
                        AddHandler cbtn.MouseUp, AddressOf Me.mup
                        AddHandler cbtn.DoubleClick, AddressOf Me.mdclick
                        AddHandler cbtn.LostFocus, AddressOf OggettoLostFocus
                        PictureBox1.Controls.Add(cbtn)
                    Catch ex As Exception
                        MsgBox(CentralControl.dd("ID_MSGIMED025") & " " & ex.Message)

                    End Try

                End If
            Next
        End If

    End Sub

    Private Sub ListMappe_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMappe.KeyDown
        ' Each of the three key events on the map list is marked handled. Because of KeyPreview,
        ' the form's own Delete handler still receives the key first.
        e.Handled = True
    End Sub

    Private Sub ListMappe_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListMappe.KeyPress
        e.Handled = True
    End Sub

    Private Sub ListMappe_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListMappe.KeyUp
        e.Handled = True
    End Sub
    Private Sub ListMappe_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListMappe.SelectedIndexChanged
        ' The map is rebuilt before selobj is cleared, so Delete and dragging can't act on an icon
        ' from the previous map.
        CaricaControlliMappa()
        selobj = Nothing
    End Sub

    Private Sub cmbAmbienti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAmbienti.KeyDown
        ' Same three-handler pattern as the map list, applied to the room combo.
        e.Handled = True
    End Sub

    Private Sub cmbAmbienti_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAmbienti.KeyPress
        e.Handled = True
    End Sub

    Private Sub cmbAmbienti_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAmbienti.KeyUp
        e.Handled = True
    End Sub

    Private Sub cmbAmbienti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmbienti.SelectedIndexChanged
        AggiornaControlliAmbiente()

    End Sub
    ''' <summary>
    ''' Lists the selected room's controls in both the list view and the grid. Items are added in
    ''' dscon row order, so a list index matches the dscon row that the drop handler reads.
    ''' </summary>
    Private Sub AggiornaControlliAmbiente()

        If loading Then
            Exit Sub
        End If

        ListView1.Items.Clear()
        Griglia.ActiveSheet.Columns(0).Width = 32
        Griglia.ActiveSheet.RowCount = 0
        Griglia.AllowDragDrop = True

        If cmbAmbienti.Items.Count > 0 Then
            ' Only icon codes that have a case below are fetched. Quotes in the room id are
            ' doubled so the value stays inside the SQL literal.
            Dim sql As String = "select * from tbl_listacontrolli where idambiente='" & Convert.ToString(cmbAmbienti.SelectedValue).Replace("'", "''") & "' and icona in (1,2,5,8,9,10,11,12,6,14,16,3,15,17,18,19,20,21,22) "

            ' dscon is emptied and refilled, so Tables(0) always holds the current room's
            ' controls.
            dscon.Tables.Clear()

            CentralControl.cu.readQuery(sql, dscon)
            For Each drcon As DataRow In dscon.Tables(0).Rows
                Dim newItem As New ListViewItem
                newItem.Text = drcon.Item("descrizione")
                Select Case drcon.Item("icona")
                    Case "2"
                        newItem.ImageKey = "Temperatura"
                    Case "10"
                        newItem.ImageKey = "Automatismi"
                    Case "1"
                        newItem.ImageKey = "Luci"

                    Case "8"
                        newItem.ImageKey = "Video"

                    Case "11"
                        newItem.ImageKey = "BTDimmer"

                    Case "5"
                        newItem.ImageKey = "Allarme"

                    Case "9"
                        newItem.ImageKey = "AllarmeCentrale"

                    Case "6"
                        newItem.ImageKey = "MultiMedia"

                    Case "14", "16"
                        newItem.ImageKey = "Scenari"

                    Case "3"
                        newItem.ImageKey = "RGB"

                    ' In the list view, codes 15 and 17 (other than type 59) use the "RGB" key.
                    ' The grid below loads their own icons instead.
                    Case "15"
                        newItem.ImageKey = "RGB"
                    Case "17"
                        If drcon.Item("TipoControllo") = "59" Then
                            newItem.ImageKey = "IRRIG"
                        Else
                            newItem.ImageKey = "RGB"
                        End If

                    Case "18"
                        newItem.ImageKey = "AllarmeCentrale"
                    Case "19"
                        newItem.ImageKey = "AllarmeCentrale"

                    Case "12"
                        newItem.ImageKey = "BTEnergia"

                    Case "20"
                        newItem.ImageKey = "Telecomando"
                    Case "21"
                        newItem.ImageKey = "Ventilazione"
                    Case "22"
                        newItem.ImageKey = "Trend"
                End Select

                ListView1.Items.Add(newItem)

                'Gestione griglia controlli
                Griglia.ActiveSheet.RowCount += 1
                ' The index of the row just added. Column 0 gets the icon and column 1 the
                ' description.
                Dim riga As Integer = Griglia.ActiveSheet.RowCount - 1

                Dim newBT As New FarPoint.Win.Spread.CellType.GeneralCellType

                Dim img As Image = Nothing
                Select Case drcon.Item("icona")
                    Case "2"
                        img = Me.CaricaIcona("2", True)

                    Case "8"
                        img = Me.CaricaIcona("8", True)
                    Case "10"
                        img = Me.CaricaIcona("10", True)
                    Case "1"
                        img = Me.CaricaIcona("1", True)
                    Case "11"
                        img = Me.CaricaIcona("11", True)
                    Case "5"
                        img = Me.CaricaIcona("5", True)
                    Case "9"
                        img = Me.CaricaIcona("9", True)
                    Case "6"
                        img = Me.CaricaIcona("6", True)
                    Case "14", "16"
                        img = Me.CaricaIcona("14", True)
                    Case "3"
                        img = Me.CaricaIcona("3", True)
                    Case "15"
                        img = Me.CaricaIcona("15", True)
                    Case "17"
                        If drcon.Item("TipoControllo") = "59" Then
                            img = Me.CaricaIcona("17_59", True)
                        Else
                            img = Me.CaricaIcona("17", True)
                        End If
                    ' Codes 18 and 19 show code 9's image in the grid, matching the
                    ' AllarmeCentrale key in the list.
                    Case "18"
                        img = Me.CaricaIcona("9", True)
                    Case "19"
                        img = Me.CaricaIcona("9", True)
                    Case "12"
                        img = Me.CaricaIcona("12", True)
                    Case "20"
                        img = Me.CaricaIcona("20", True)
                    Case "21"
                        img = Me.CaricaIcona("21", True)
                    Case "22"
                        img = Me.CaricaIcona("22", True)
                End Select
                ' Every grid row loads its own copy of the icon from disk.
                newBT.BackgroundImage = New FarPoint.Win.Picture(img)


                Griglia.ActiveSheet.Cells(riga, 0).CellType = newBT

                Griglia.ActiveSheet.Cells(riga, 1).Text = drcon.Item("descrizione")

                Griglia.ActiveSheet.Rows(riga).Height = 32


            Next


        End If

    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick

    End Sub

    Private Sub ListView1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseUp
        ' Right-click opens the view menu at the pointer, using coordinates relative to the list
        ' view.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ListMenu.Top = e.Y
            ListMenu.Left = e.X
            ListMenu.Show()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        selobj = Nothing
        ' Deselecting keeps the previous ControlloSelezionato. A later drop then uses the last
        ' selected control.
        If ListView1.SelectedItems.Count > 0 Then

            ControlloSelezionato = ListView1.SelectedItems.Item(0).Index
        End If
    End Sub

    ''' <summary>
    ''' The five menu items below only switch the list view's display mode.
    ''' </summary>
    Private Sub ListaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListaToolStripMenuItem.Click
        ListView1.View = View.List
    End Sub

    Private Sub DettagliToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DettagliToolStripMenuItem.Click
        ListView1.View = View.Details
    End Sub

    Private Sub IconeGrandiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconeGrandiToolStripMenuItem.Click
        ListView1.View = View.LargeIcon
    End Sub

    Private Sub IconePiccoleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IconePiccoleToolStripMenuItem.Click
        ListView1.View = View.SmallIcon
    End Sub

    Private Sub AffiancaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AffiancaToolStripMenuItem.Click
        ListView1.View = View.Tile
    End Sub

    Private Sub SalvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SalvaProgetto()

    End Sub

    ''' <summary>
    ''' Returns a new w x h bitmap with the source stretched to fit. The aspect ratio is not kept:
    ''' 1600x1200 to 800x400 halves the width and thirds the height. The source image is left
    ''' untouched, and the caller owns both images.
    ''' </summary>
    Private Function RidimensionaImmagine(ByVal Img As Image, ByVal w As Integer, ByVal h As Integer) As Image
        Dim newImg As New Bitmap(w, h)
        Dim myGraph As Graphics = Graphics.FromImage(newImg)
        myGraph.DrawImage(Img, 0, 0, w, h)
        myGraph.Dispose()
        Return newImg
    End Function
End Class
