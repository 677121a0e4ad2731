' Keeps the form's list of maps in step with the rows of CurrentProject.TabellaAmbienti, and lets
' the user delete, reorder, rename and resize maps, renumber map objects or start a new project.
' RigeneraListBox is the central step: every edit changes the project's table first, then rebuilds
' the list of TipoAmbiente items and rebinds it to ListMappe. Callers save the selected index
' before a rebuild and restore it afterwards, and they set movingmap to True around the rebuild.
' Every successful edit sets dodirty. The grid handlers record the clicked or entered row in
' ControlloSelezionato, mark key events as handled and start a drag on a left-button move.
Imports FarPoint.Win.Spread
#Disable Warning BC42105 ' Impossibile eseguire la conversione da 'Namespace' a 'String'
#Disable Warning BC42105 ' Impossibile eseguire la conversione da 'Namespace' a 'String'
#Disable Warning BC42036 ' Conversione non definita da 'Namespace' a 'String'
Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds lista from TabellaAmbienti. When multi-language controls are on, each item's shown
    ''' text is the column for curWebLang. For example, with curWebLang 4, DSC4 replaces
    ''' "descrizione" only if DSC4 is not blank after trimming. Unknown languages fall back to DSC1.
    ''' When multi-language controls are off, the language fields are stored empty.
    ''' </summary>
    Private Sub RigeneraListBox()

        ' lista is form-level and shared with CaricaListaMappe and EliminaMappa, so it is cleared
        ' here rather than replaced.
        lista.Clear()
        Dim DescMappa As String = ""
        'carico la lista delle mappe
        For Each MyRow As DataRow In CurrentProject.TabellaAmbienti.Rows
            DescMappa = MyRow("descrizione").ToString
            If Config.UseMultiLangControls Then
                Select Case curWebLang
                    Case 2
                        If Not MyRow("DSC2").ToString.Trim = "" Then DescMappa = MyRow("DSC2").ToString
                    Case 4
                        If Not MyRow("DSC4").ToString.Trim = "" Then DescMappa = MyRow("DSC4").ToString
                    Case 7
                        If Not MyRow("DSC7").ToString.Trim = "" Then DescMappa = MyRow("DSC7").ToString
                    Case 8
                        If Not MyRow("DSC8").ToString.Trim = "" Then DescMappa = MyRow("DSC8").ToString
                    Case Else
                        If Not MyRow("DSC1").ToString.Trim = "" Then DescMappa = MyRow("DSC1").ToString
                End Select

                lista.Add(New TipoAmbiente(Convert.ToInt32(MyRow("id")), DescMappa, MyRow("DSC1").ToString, MyRow("DSC2").ToString, MyRow("DSC4").ToString, MyRow("DSC7").ToString, MyRow("DSC8").ToString))
            Else
                lista.Add(New TipoAmbiente(Convert.ToInt32(MyRow("id")), DescMappa, "", "", "", "", ""))
            End If
        Next
        ' An empty table still yields one placeholder item with Id -1, so the bound list always
        ' has an entry. In that case the load-image button is left as it was.
        If lista.Count <= 0 Then
            lista.Add(New TipoAmbiente(-1, "", "", "", "", "", ""))
        Else
            ' Both UI updates are marshalled with BeginInvoke when this runs off the UI thread.
            ' They are then queued and may run after this method returns.
            If btnCaricaImmagine.InvokeRequired Then
                Dim d As New SetRxTextCallback(AddressOf EnablebtnCarica)
                Me.BeginInvoke(d)
            Else
                btnCaricaImmagine.Enabled = True
            End If

        End If
        If ListMappe.InvokeRequired Then
            Dim d As New SetRxTextCallback(AddressOf CaricaListaMappe)
            Me.BeginInvoke(d)
        Else
            CaricaListaMappe()
        End If


    End Sub

    ''' <summary>
    ''' Setting DataSource to Nothing before reassigning the same lista instance forces the ListBox
    ''' to re-read the list. Reassigning the same reference alone would not refresh it. Items show
    ''' Descrizione and expose Id as the value.
    ''' </summary>
    Private Sub CaricaListaMappe()
        ListMappe.DataSource = Nothing
        ListMappe.DataSource = lista
        ListMappe.DisplayMember = "Descrizione"
        ListMappe.ValueMember = "Id"
    End Sub

    Private Sub EnablebtnCarica()
        btnCaricaImmagine.Enabled = True
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        EliminaMappa()
    End Sub

    ''' <summary>
    ''' Removes the selected map from the project by its Id, asks for confirmation first, and does
    ''' nothing on No. The item is also removed from lista and rebound, and then the whole list is
    ''' rebuilt from the table with movingmap set around the rebuild. The first remaining item is
    ''' selected.
    ''' </summary>
    Private Sub EliminaMappa()
        If ListMappe.SelectedIndices.Count > 0 Then
            Dim message As Integer
            message = MsgBox(dd("ID_MSGIMED032"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo)
            If message = vbNo Then
                Exit Sub
            End If
            dodirty = True
            CurrentProject.MappaRimuovi(ListMappe.SelectedItem.Id)
            lista.RemoveAt(ListMappe.SelectedIndex)
            CaricaListaMappe()
            movingmap = True
            RigeneraListBox()
            movingmap = False
            If ListMappe.Items.Count > 0 Then
                ListMappe.SelectedItem = ListMappe.Items(0)
            Else
                NuovoProgetto()
            End If

        Else
            MsgBox(dd("ID_MSGIMED031"))
        End If
    End Sub

    ''' <summary>
    ''' Replaces CurrentProject with a fresh ProgettoGalteroMap. It also unbinds the map list,
    ''' clears the picture and every control placed on it, and sizes the picture 10 pixels smaller
    ''' than pnlMappa in each direction.
    ''' </summary>
    Private Sub NuovoProgetto()
        ListMappe.DataSource = Nothing
        PictureBox1.Image = Nothing
        CurrentProject = New ProgettoGalteroMap
        PictureBox1.Controls.Clear()
        grpMappa.Text = ""

        PictureBox1.Width = pnlMappa.Width - 10
        PictureBox1.Height = pnlMappa.Height - 10
        ' Any exception from clearing the first table of dsProgetto is swallowed, for example when
        ' the dataset has no tables.
        Try
            dsProgetto.Tables(0).Clear()
        Catch ex As Exception

        End Try

        dodirty = True
    End Sub
    ''' <summary>
    ''' Moves the selected map one place down and does nothing when it is already last. The index is
    ''' saved before RigeneraListBox rebinds the list. For example, with five maps and index 2
    ''' selected, the map moves and index 3 is selected and stored in MappaAttiva.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiu.Click
        If ListMappe.Items.Count > 0 Then
            If Not ListMappe.SelectedIndex = ListMappe.Items.Count - 1 Then
                movingmap = True
                Try
                    CurrentProject.MappaMuovi(ListMappe.SelectedItem.Id, False)
                    Dim posizione As Integer = ListMappe.SelectedIndex
                    RigeneraListBox()
                    If posizione < ListMappe.Items.Count - 1 Then
                        ListMappe.SelectedIndex = posizione + 1
                    Else
                        ListMappe.SelectedIndex = ListMappe.Items.Count
                    End If
                    MappaAttiva = ListMappe.SelectedIndex
                Catch ex As Exception
                    movingmap = False
                End Try
                movingmap = False
                dodirty = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirror of the move-down handler: it does nothing for the first item. Otherwise it moves the
    ''' map up and selects the previous index, so index 3 becomes 2 and MappaAttiva follows.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSu.Click
        If ListMappe.Items.Count > 0 Then
            If ListMappe.SelectedIndex > 0 Then
                movingmap = True
                Try
                    CurrentProject.MappaMuovi(ListMappe.SelectedItem.Id, True)
                    Dim posizione As Integer = ListMappe.SelectedIndex
                    RigeneraListBox()
                    If posizione > 0 Then
                        ListMappe.SelectedIndex = posizione - 1
                    Else
                        ListMappe.SelectedIndex = 0
                    End If
                    MappaAttiva = ListMappe.SelectedIndex
                Catch ex As Exception
                    movingmap = False
                End Try
                movingmap = False
                dodirty = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Asks for a new picture size in "width;height" form, prefilled with the current size. An
    ''' answer of "800;600" sets the size to 800 by 600. An empty answer, as from Cancel, changes
    ''' nothing.
    ''' </summary>
    Private Sub RidimensionaMappa()
        Dim w, h As Integer
        w = 0
        h = 0
        Dim indata As String
        indata = InputBox(dd("ID_MSGIMED038") & Environment.NewLine & "(" & dd("ID_MSGIMED039") & ")", dd("ID_MSGIMED040"), PictureBox1.Width & ";" & PictureBox1.Height)
        If indata <> "" Then
            ' A missing second part or a non-numeric value throws during the implicit
            ' string-to-Integer conversion. It is reported together with the text that was
            ' entered.
            Try
                w = indata.Split(";")(0)
                h = indata.Split(";")(1)
                PictureBox1.Size = New Size(w, h)
                dodirty = True
            Catch ex As Exception
                MsgBox(dd("ID_MSGIMED041") & " (" & indata & ")")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Renumbers every row of TabellaControlli by keeping the first 7 characters of idoggetto and
    ''' appending a 1-based counter in table order. For example, the second row "abcdefgZZ" becomes
    ''' "abcdefg2". A value shorter than 7 characters makes Substring throw. The map controls are
    ''' reloaded afterwards.
    ''' </summary>
    Private Sub ReinizializzaOggettiMappa()
        Dim inc As Integer = 0
        For Each Comando As DataRow In CurrentProject.TabellaControlli.Rows
            inc += 1
            Comando("idoggetto") = Comando("idoggetto").ToString.Substring(0, 7) & inc.ToString
        Next
        CaricaControlliMappa()
    End Sub
    Private Sub ParametriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonParametri.Click
        Dim frmconf As New Configurazione
        frmconf.ShowDialog()
    End Sub
    Private Sub NuovoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NuovoProgettoConferma()
    End Sub
    Private Sub NuovoProgettoConferma()
        Dim message As Integer
        message = MsgBox(dd("ID_MSGIMED033"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
        ' 6 is the MsgBox result for Yes.
        If message = 6 Then
            NuovoProgetto()
        End If


    End Sub
    Private Sub DimensioniMappaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RidimensionaMappa()
    End Sub
    Private Sub ReinizializzaOggettiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ReinizializzaOggettiMappa()

    End Sub
    ''' <summary>
    ''' End stops the application at once; form closing events are not raised.
    ''' </summary>
    Private Sub EsciToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    Private Sub btnRinomina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRinomina.Click
        MappaRinomina()

    End Sub
    ''' <summary>
    ''' Renames the selected map. With multi-language controls on, MultiLangDesc edits the main text
    ''' and the five language texts, and Cancel aborts. Otherwise an InputBox asks only for the main
    ''' text, and the DSC columns are written back empty.
    ''' </summary>
    Private Sub MappaRinomina()
        If ListMappe.Items.Count > 0 Then
            Dim newmap As String = ""
            Dim dsc1, dsc2, dsc4, dsc7, dsc8 As String
            dsc1 = ""
            dsc2 = ""
            dsc4 = ""
            dsc7 = ""
            dsc8 = ""

            If Config.UseMultiLangControls Then
                Dim fm As MultiLangDesc = New MultiLangDesc(64)
                fm.Dsc = ListMappe.SelectedItem.Descrizione
                fm.Dsc1 = ListMappe.SelectedItem.DSC1
                fm.Dsc2 = ListMappe.SelectedItem.DSC2
                fm.Dsc4 = ListMappe.SelectedItem.DSC4
                fm.Dsc7 = ListMappe.SelectedItem.DSC7
                fm.Dsc8 = ListMappe.SelectedItem.DSC8
                Dim result As windows.forms.DialogResult = fm.ShowDialog
                If result = Windows.Forms.DialogResult.Cancel Then Exit Sub
                newmap = fm.Dsc
                dsc1 = fm.Dsc1
                dsc2 = fm.Dsc2
                dsc4 = fm.Dsc4
                dsc7 = fm.Dsc7
                dsc8 = fm.Dsc8
            Else
                newmap = InputBox(dd("ID_MSGIMED044", CStr(ListMappe.SelectedItem.Descrizione)), dd("ID_MSGIMED045"))
            End If
            ' Names containing @, |, \ or a double quote are refused and the prompt is shown again
            ' through a recursive call. Each refusal adds a call level.
            If newmap.IndexOf("@") >= 0 Or newmap.IndexOf("|") >= 0 Or newmap.IndexOf("\") >= 0 Or newmap.IndexOf(Chr(34)) >= 0 Then
                MessageBox.Show(dd("ID_MSGIMED046"))
                MappaRinomina()
                Exit Sub
            End If
            ' An empty name, which is also what a cancelled InputBox returns, leaves everything
            ' unchanged.
            If Not newmap = "" Then
                'controllo che non ci sia già una mappa con lo stesso nome
                Dim fd As Boolean
                fd = False
                ' The duplicate check ignores case. It skips the position stored in MappaAttiva,
                ' so keeping the current name of the active map is allowed.
                For f As Integer = 0 To ListMappe.Items.Count - 1
                    If (ListMappe.Items(f).Descrizione.ToUpper = newmap.ToUpper) And (Not f = MappaAttiva) Then
                        fd = True
                        Exit For
                    End If
                Next

                If fd Then
                    MsgBox(dd("ID_MSGIMED034"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' Every table row whose id equals the selected item's Id receives the new texts.
                For Each MyRow As DataRow In CurrentProject.TabellaAmbienti.Rows

                    If MyRow("id") = ListMappe.SelectedItem.Id Then
                        MyRow("descrizione") = newmap
                        MyRow("DSC1") = dsc1
                        MyRow("DSC2") = dsc2
                        MyRow("DSC4") = dsc4
                        MyRow("DSC7") = dsc7
                        MyRow("DSC8") = dsc8

                    End If
                Next
                ' The rebuild resets the selection, so the index is saved and restored. Exceptions
                ' from the rebuild are swallowed, while movingmap is still reset.
                Dim n As Integer = 0
                n = ListMappe.SelectedIndex
                movingmap = True
                Try
                    RigeneraListBox()

                Catch ex As Exception
                End Try
                movingmap = False

                ListMappe.SelectedIndex = n
                dodirty = True
            End If
        End If
    End Sub
    Private Sub btnCaricaImmagine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'gestione del caricamento della planimetria
        CaricaImmagine()

    End Sub
    Private Sub InformazionisuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmabout As New AboutBox1
        frmabout.ShowDialog()
    End Sub
    Private Sub SommarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub IndiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub PersonalizzaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub OpzioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DimensioniIconeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButtonNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        NuovoProgettoConferma()

    End Sub

    Private Sub ToolStripButtonSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SalvaProgetto()
    End Sub

    Private Sub ToolStripButtonDimensioniMappa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonDimensioniMappa.Click
        RidimensionaMappa()
    End Sub

    ''' <summary>
    ''' Only this handler is bound to btnCaricaImmagine through a Handles clause.
    ''' </summary>
    Private Sub btnCaricaImmagine_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCaricaImmagine.Click
        'gestione del caricamento della planimetria
        CaricaImmagine()

    End Sub

    ''' <summary>
    ''' Fits Panel1 to the form, leaving room for the main form's status strip and a 50-pixel
    ''' margin. TextBox1 sits 3 pixels below the panel and is narrowed by the width of TextBox2.
    ''' </summary>
    Private Sub frmMapEditor_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Panel1.Height = Me.Height - My.Forms.MainForm.StatusStrip1.Height - Panel1.Top - 50
        TextBox1.Top = Panel1.Top + Panel1.Height + 3
        Panel1.Width = Me.Width - Panel1.Left - 20
        TextBox1.Width = Panel1.Width - TextBox2.Width
    End Sub

    ''' <summary>
    ''' Both clicking a cell and entering one record the grid row as the selected control.
    ''' </summary>
    Private Sub Griglia_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles Griglia.CellClick
        ControlloSelezionato = e.Row
    End Sub

    Private Sub Griglia_Change(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles Griglia.Change
    End Sub

    Private Sub Griglia_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Griglia.DragDrop
    End Sub

    Private Sub Griglia_DragDropBlock(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.DragDropBlockEventArgs) Handles Griglia.DragDropBlock
    End Sub

    Private Sub Griglia_EnterCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles Griglia.EnterCell
        ControlloSelezionato = e.Row
    End Sub

    ''' <summary>
    ''' Every key down, press and up event on the grid is marked as handled.
    ''' </summary>
    Private Sub Griglia_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Griglia.KeyDown
        e.Handled = True
    End Sub

    Private Sub Griglia_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Griglia.KeyPress
        e.Handled = True
    End Sub

    Private Sub Griglia_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Griglia.KeyUp
        e.Handled = True
    End Sub

    Private Sub Griglia_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Griglia.MouseDown
    End Sub

    ''' <summary>
    ''' Moving the mouse with the left button held starts a copy drag whose data is a fixed string.
    ''' </summary>
    Private Sub Griglia_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Griglia.MouseMove
        If e.Button = MouseButtons.Left Then
            Griglia.DoDragDrop("pippo", DragDropEffects.Copy)
        End If

    End Sub

    ''' <summary>
    ''' Column 1 takes the grid width minus column 0 and 24 pixels. Exceptions, such as from a sheet
    ''' with fewer than two columns, are ignored.
    ''' </summary>
    Private Sub Griglia_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Griglia.Resize
        Try
            Griglia.ActiveSheet.Columns(1).Width = Griglia.Width - Griglia.ActiveSheet.Columns(0).Width - 24
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Griglia_SelectionChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles Griglia.SelectionChanged
    End Sub

    Private Sub ToolStripButtonEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        SalvaProgetto()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNuovo.Click
        NuovoProgettoConferma()
    End Sub

    Private Sub ToolStripButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonEsci.Click
        Me.Close()
    End Sub

End Class
#Enable Warning BC42105 ' Impossibile eseguire la conversione da 'Namespace' a 'String'
#Enable Warning BC42105 ' Impossibile eseguire la conversione da 'Namespace' a 'String'
#Enable Warning BC42036 ' Conversione non definita da 'Namespace' a 'String'
