' Implements the map editor's picture handling: loading a background image for the active map,
' dropping icons for controls onto the map, and dragging, selecting, deleting and configuring
' those icons. A drop builds a 32x32 PictureBox, attaches the mouse and focus handlers below, and
' registers it in mapparray under a unique name. That name is the key every later handler uses.
' Positions are stored as percentages of PictureBox1's size. The handlers share selobj,
' mousetop/mouseleft and the handle array r, and every edit sets definitoDaSalvare so that closing
' the form can offer to save.
Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    Private Sub CaricaImmagine()
        ' Runs only when at least one map exists, since the image is attached to the active map
        ' found through TrovaMappa(MappaAttiva).
        If ListMappe.Items.Count > 0 Then

            ' Clearing FileName stops the dialog from offering the previously chosen file.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.DefaultExt = "png"
            OpenFileDialog1.Filter = "Image files (*.jpg, *.jpeg, *.jpe, *.png) | " & _
                                        "*.jpg; *.jpeg; *.jpe; *.png"
            OpenFileDialog1.FilterIndex = 0

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim b As Image = Nothing
                Try
                    b = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)
                Catch ex As Exception
                    MsgBox(dd("ID_MSGIMED048"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try

                PictureBox1.Image = b
                mapparray.SetImage(b, mapparray.TrovaMappa(MappaAttiva), True)

                ' Marks the project as changed so FormClosing asks about saving.
                definitoDaSalvare = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Converts a stored percentage back to pixels. For example, 25 in an 800-pixel container gives
    ''' 25*800/100 = 200. The rounded Double passes through Integer.Parse via an implicit string
    ''' conversion.
    ''' </summary>
    Private Function CoordinateOggetto(Posizione As Double, contenitoreDim As Integer) As Integer
        Return Integer.Parse(Math.Round(Posizione * contenitoreDim / 100, 0))
    End Function

    ''' <summary>
    ''' Same percentage-to-pixel conversion with an Integer position. Because / is floating-point
    ''' division, 33*50/100 = 16.5, which Math.Round's default to-even rounding turns into 16.
    ''' </summary>
    Private Function CoordinateOggetto_copia(Posizione As Integer, contenitoreDim As Integer) As Integer
        Return Integer.Parse(Math.Round(((Posizione * contenitoreDim) / 100), 0))
    End Function

    Private Function CaricaIcona(Icona As String, Optional Width32 As Boolean = False) As Image

        Dim ic As Image

        ' Both named configurations use the same folder whatever Width32 is. Only the default
        ' configuration switches between path_img_luc_sma and application_path. The folder is
        ' joined to the file name with no separator, so each value needs its trailing one.
        Dim dirname As String = ""
        If Width32 = True Then
            If My.Settings.ConfType.ToUpper = "BELBEDEX" Then
                dirname = imageDirBelbedex
            ElseIf My.Settings.ConfType.ToUpper = "TELTEBEX" Then
                dirname = imageDirGalnenix
            Else
                dirname = path_img_luc_sma
            End If
        Else
            If My.Settings.ConfType.ToUpper = "BELBEDEX" Then
                dirname = imageDirBelbedex
            ElseIf My.Settings.ConfType.ToUpper = "TELTEBEX" Then
                dirname = imageDirGalnenix
            Else
                dirname = application_path
            End If
        End If

        Try
            ' A code with no Case leaves the Select without a Return, so the function yields
            ' Nothing just as it does after a load error.
            Select Case Icona
                Case "2" 'termostati
                    ic = Image.FromFile(dirname & "termostato.png")
                    Return ic
                Case "10" 'automatismi
                    ic = Image.FromFile(dirname & "automatismi.png")
                    Return ic
                Case "1" 'luci on-off
                    ic = Image.FromFile(dirname & "luci_on.png")
                    Return ic
                Case "11" 'luci
                    ic = Image.FromFile(dirname & "luci_on.png")
                    Return ic
                Case "5"
                    ic = Image.FromFile(dirname & "allarme.png")
                    Return ic
                Case "9"
                    ic = Image.FromFile(dirname & "allarme_area.png")
                    Return ic
                Case "6" 'multimedia
                    ic = Image.FromFile(dirname & "multimedia.png")
                    Return ic
                Case "14", "16" 'scenari 
                    ic = Image.FromFile(dirname & "scenari.png")
                    Return ic
                Case "3" 'rgb
                    ic = Image.FromFile(dirname & "rgb.gif")
                    Return ic

                Case "15" 'Display Analogico
                    ic = Image.FromFile(dirname & "pic_display_analogico.png")
                    Return ic
                Case "17" 'prese (SEC ELETT)
                    ic = Image.FromFile(dirname & "presa_on.png")
                    Return ic
                Case "17_59" 'irrigazione (SEC ELETT)
                    ic = Image.FromFile(dirname & "irrig.png")
                    Return ic
                Case "18" 'antifurti
                    ic = Image.FromFile(dirname & "allarme_area.png")
                    Return ic
                Case "8" ' video
                    ic = Image.FromFile(dirname & "pic_video.png")
                    Return ic
                Case "19"
                    ic = Image.FromFile(dirname & "allarme_area.png")
                    Return ic
                Case "12"
                    ic = Image.FromFile(dirname & "energy.png")
                    Return ic
                Case "20" 'sfondo per sensori lanciabili da telecomando
                    ic = Image.FromFile(dirname & "telecomando.png")
                    Return ic
                Case "21" 'sfondo per ventilazione controllata meccanica
                    ic = Image.FromFile(dirname & "vmc.png")
                    Return ic
                Case "22" 'grafico sonde trend
                    ic = Image.FromFile(dirname & "trend.png")
                    Return ic

            End Select
        Catch ex As Exception
            MsgBox(dd("ID_MSGIMED016") & " " & ex.Message)
            Return Nothing
        End Try

    End Function

    Private Sub PictureBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PictureBox1.DragDrop

        Try
            definitoDaSalvare = True

            Dim pbox As New PictureBox
            pbox.Width = 32
            pbox.Height = 32
            pbox.BackColor = Color.Gray
            Dim a As MainForm = Me.ParentForm
            ' DragEventArgs gives screen coordinates, so the drop point is converted to the map's
            ' client coordinates.
            pbox.Location = PictureBox1.PointToClient(New Point(e.X, e.Y))


            '-----------------------------
            'icona
            If dscon.Tables(0).Rows(ControlloSelezionato).Item("TipoControllo") = 59 Then
                ' Control type 59 overrides the icona column with the composite key "17_59", while
                ' the stored icona value stays unchanged.
                pbox.Image = CaricaIcona("17_59", False)
            Else
                pbox.Image = CaricaIcona(dscon.Tables(0).Rows(ControlloSelezionato).Item("icona"), False)
            End If

            pbox.BackColor = Color.Transparent
            pbox.SizeMode = PictureBoxSizeMode.StretchImage

            ' The counter makes names such as Picture1, Picture2 unique. That name is the key that
            ' mapparray lookups in mup, mdclick, the Delete key handler and SelezionaPictureBox
            ' depend on.
            progressivooggetto += 1

            pbox.Name = "Picture" + progressivooggetto.ToString()



            '---------------------------------------
            'eventi

            AddHandler pbox.Click, AddressOf SelezionaPictureBox

            ' Together with mdown and mup, these handlers implement dragging: mdown records the
            ' grab point, mmove moves the box, and mup saves the final position.
            AddHandler pbox.MouseMove, AddressOf mmove

            AddHandler pbox.MouseDown, AddressOf mdown

            AddHandler pbox.MouseUp, AddressOf mup

            AddHandler pbox.DoubleClick, AddressOf mdclick

            AddHandler pbox.LostFocus, AddressOf OggettoLostFocus

            '----------------------------------------
            PictureBox1.Controls.Add(pbox)

            ' x and y start as pixel values and are replaced by percentages of the map size. If a
            ' conversion throws, the pixel value remains.
            Dim x, y As Double
            x = pbox.Left
            y = pbox.Top

            Try
                ' Example: Left 200 on an 800-pixel-wide map stores 25.
                x = Math.Round((CDbl(pbox.Left) / CDbl(PictureBox1.Width)) * 100, 10)
            Catch ex As Exception
                MsgBox(dd("ID_MSGIMED017") & " " & ex.Message)
            End Try

            Try
                y = Math.Round((pbox.Top / PictureBox1.Height) * 100, 10)
            Catch ex As Exception
                MsgBox(dd("ID_MSGIMED018") & " " & ex.Message)
            End Try

            ' TipoControllo is concatenated onto an empty string so it is passed as text.
            mapparray.ControlloAggiungi(pbox.Name, mapparray.TrovaMappa(MappaAttiva), dscon.Tables(0).Rows(ControlloSelezionato).Item("idcontrollo"), dscon.Tables(0).Rows(ControlloSelezionato).Item("Descrizione"), dscon.Tables(0).Rows(ControlloSelezionato).Item("icona"), x, y, "", "" & dscon.Tables(0).Rows(ControlloSelezionato).Item("TipoControllo"))

        Catch ex As Exception
            MsgBox(dd("ID_MSGIMED019") & " " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' On release, saves the box's position as percentages. A box at Left 160, Top 120 on a 640x480
    ''' map stores 25 and 25.
    ''' </summary>
    Public Sub mup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim x, y As Double
        x = Math.Round((CDbl(DirectCast(sender, PictureBox).Left) / CDbl(PictureBox1.Width)) * 100, 10)
        y = Math.Round((CDbl(DirectCast(sender, PictureBox).Top) / CDbl(PictureBox1.Height)) * 100, 10)

        mapparray.OggettoMemorizzaCoordinate(sender.name, x, y)

    End Sub

    Public Sub OggettoLostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clearing the selection means a later Delete key press finds no object to remove.
        selobj = Nothing
    End Sub

    Public Sub mdclick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Shows the object's current layout parameters in DisplayParam. On OK they are rewritten
        ' as one string; prefix "T=" and suffix "C" become "PREFISSO:T=|SUFFISSO:C".
        Dim paramlay As New DisplayParam(mapparray.OggettoLeggiParametriLayout(sender.name))
        If paramlay.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim s As String
            s = ""

            s = "PREFISSO:" & paramlay.Prefisso
            s = s & "|SUFFISSO:" & paramlay.Suffisso

            mapparray.ControlloModifica(sender.name, "ParametriLayout", s)
        End If
    End Sub

    Public Sub mdown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Records where inside the box the button was pressed; mmove uses these values as the
        ' reference offset.
        mousetop = e.Y
        mouseleft = e.X
        selobj = sender
    End Sub

    Public Sub mmove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                definitoDaSalvare = True
                ' e is relative to the moving box itself, so the delta against the press offset is
                ' the pointer's travel. Pressed at (10,10) and moved to (14,10), the box shifts 4
                ' right, and the pointer sits at (10,10) inside it again.
                selobj.top += (e.Y - mousetop)
                selobj.left += (e.X - mouseleft)
                selobj.refresh()
                ' Redraws the corner handles and labels at the new position while dragging.
                SelezionaPictureBox(sender, e)
                TextBox2.Text = "X: " & sender.left & " ; " & "Y: " & sender.top
                TextBox2.Refresh()
                TextBox2.Enabled = True
                TextBox2.Visible = True
                ' Places the coordinate readout just to the right of TextBox1.
                TextBox2.Left = TextBox1.Left + TextBox1.Width
                TextBox2.Top = TextBox1.Top

            Catch ex As Exception

            End Try

        End If

    End Sub

    Public Sub SelezionaPictureBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Refreshing first clears the handles drawn for the previous selection before new ones are
        ' painted.
        Me.Refresh()

        Dim picGraph As Graphics = PictureBox1.CreateGraphics

        ReDim r(3) ' put 4 boxes
        ' set dimensions
        r(0).Location = New Point(sender.left - 3, sender.top - 3)
        r(0).Width = 6
        r(0).Height = 6

        r(1).Location = New Point(sender.left + sender.width - 3, sender.top - 3)
        r(1).Width = 6
        r(1).Height = 6

        r(2).Location = New Point(sender.left - 3, sender.top + sender.height - 3)
        r(2).Width = 6
        r(2).Height = 6

        r(3).Location = New Point(sender.left + sender.width - 3, sender.top + sender.height - 3)
        r(3).Width = 6
        r(3).Height = 6

        picGraph.FillRectangles(Brushes.Black, r)
        picGraph.Dispose()

        ' r keeps these rectangles so Form1_Paint can draw them again.
        selobj = sender

        TextBox1.Text = "{" & sender.name & "} "
        TextBox2.Text = "X: " & sender.left & " ; " & "Y: " & sender.top
        TextBox1.Refresh()
        TextBox2.Refresh()
        TextBox2.Top = TextBox1.Top

        Dim t1 As String = ""
        Dim t2 As String = ""

        Dim ds As New DataSet
        Dim rr As DataRow
        ' For each table row whose idoggetto matches this box's name, the control id, its
        ' description and its menu description are appended to TextBox1. Single quotes in the id
        ' are doubled before it goes into the query text.
        For Each rr In mapparray.TabellaControlli.Rows
            If rr.Item("idoggetto") = sender.name Then
                If cu.readQuery("select COALESCE(tbl_listacontrolli.descrizione,'') as DESCON, COALESCE(tbl_menu.descrizione,'') as DESMEN from tbl_listacontrolli left join tbl_menu on tbl_listacontrolli.idambiente=tbl_menu.idambiente where idcontrollo='" & Replace("" & rr.Item("controlloid"), "'", "''") & "'", ds) > 0 Then
                    TextBox1.Text &= rr.Item("controlloid") & " - " & ds.Tables(0).Rows(0).Item(0) & " (" & ds.Tables(0).Rows(0).Item(1) & ")"
                End If
            End If
        Next


    End Sub

    Private Sub frmMapEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' When the MDI parent itself is closing, no save prompt is shown.
        If e.CloseReason <> CloseReason.MdiFormClosing Then

            If definitoDaSalvare = True Then
                If MsgBox(dd("ID_MSGIMED037"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    SalvaProgetto()
                End If
            End If
        End If

    End Sub


    Private Sub frmMapEditor_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Delete Then
            If Not IsNothing(selobj) Then
                If selobj.name <> "" Then
                    If MsgBox(dd("ID_MSGIMED021"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                        ' The box is disposed only when mapparray reports the removal succeeded,
                        ' so the screen and the stored data stay in step.
                        If mapparray.ControlloRimuovi(selobj.name) Then
                            selobj.Dispose()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            ' Repaints the selection handles from r whenever the form paints. Any exception is
            ' swallowed so a failed redraw never interrupts painting.
            Using picGraph As Graphics = PictureBox1.CreateGraphics
                picGraph.FillRectangles(Brushes.Black, r)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets toolbar tooltips and button and group captions from dd, each keyed by a message ID.
    ''' </summary>
    Private Sub TraduciForm()

        ToolStripButtonNuovo.ToolTipText = dd("ID_MSGIMED001")
        SaveToolStripButton.ToolTipText = dd("ID_MSGIMED002")
        ToolStripButtonDimensioniMappa.ToolTipText = dd("ID_MSGIMED003")
        ToolStripButtonImmagineSfondo.ToolTipText = dd("ID_MSGIMED004")
        ToolStripButtonTelecamere.ToolTipText = dd("ID_MSGIMED005")
        ToolStripButtonParametri.ToolTipText = dd("ID_MSGIMED006")
        ToolStripButtonEsci.ToolTipText = dd("ID_MSGIMED036")
        btnNuovo.Text = dd("ID_MSGIMED007")
        btnElimina.Text = dd("ID_MSGIMED008")
        btnRinomina.Text = dd("ID_MSGIMED009")
        btnGiu.Text = dd("ID_MSGIMED011")
        btnSu.Text = dd("ID_MSGIMED010")
        GroupBox1.Text = dd("ID_MSGIMED012")
        GroupBox2.Text = dd("ID_MSGIMED013")
        btnAssTelecamere.Text = dd("ID_MSGIMED014")
        btnCaricaImmagine.Text = dd("ID_MSGIMED015")

    End Sub

    Private Sub test()
        Dim a As Integer = 0
        ' Loops 20 times with a one-second sleep each time, blocking the calling thread for about
        ' 20 seconds.
        While a < 20
            a += 1
            System.Threading.Thread.Sleep(1000)
        End While

    End Sub

    End Class
