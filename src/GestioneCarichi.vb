''' <summary>
''' Edits a configuration string of measured quantities and user loads in a dialog with two
''' spreadsheet grids filled by dragging tags from a list. On load, tags are queried into ds and
''' htTags, the list is filled in the same order, and the incoming Tags string is split into rows of
''' the two grids. A drag carries the list index as text; DragOver moves the grid selection under
''' the cursor, so DragDrop can write the id and description into the selected cell. OK rebuilds
''' Tags from the grids through CreaStringa and closes with DialogResult.OK only when no description
''' or unit holds ';' or ':'. Cancel closes without touching Tags.
''' </summary>
Public Class GestioneCarichi
    ''' <summary>
    ''' Index in lstTags of the entry being dragged, held as text; both DragDrop handlers parse it
    ''' back to an Integer to pick the matching row of ds.Tables(0).
    ''' </summary>
    Dim dragdrop_value As String = ""
    Dim cr As FarPoint.Win.Spread.Model.CellRange

    ''' <summary>
    ''' Column positions of GrigliaUtenze: columns 0-2 hold the bare tag ids that CreaStringa saves,
    ''' while columns 4-6 hold the display text written by the load and drop code.
    ''' </summary>
    Private Enum GCol2 As Integer
        TagidStato = 0
        TagidForzCMD = 1
        TagidForzSTS = 2
        Descrizione = 3
        TagNameStato = 4
        TagNameForzCMD = 5
        TagNameForzSTS = 6
        ButtonDelete = 7
    End Enum

    ''' <summary>
    ''' Column positions of GrigliaGrandezze; Tagid is the value saved by CreaStringa, TagName is
    ''' display text only.
    ''' </summary>
    Private Enum GCol1 As Integer
        Tagid = 0
        Descrizione = 1
        TagName = 2
        UM = 3
        ButtonDelete = 4
    End Enum

    Private Sub BTEnergia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = dd("ID_MSGGCA0002")
        lblTags.Text = dd("ID_MSGGCA0003")
        lblGrandezze.Text = dd("ID_MSGGCA0004")
        lblUtenze.Text = dd("ID_MSGGCA0005")
        lblHelp.Text = dd("ID_MSGGCA0006")

        GrigliaGrandezze.ActiveSheet.Columns(GCol1.Descrizione).Label = dd("ID_MSGGCA0007")
        GrigliaGrandezze.ActiveSheet.Columns(GCol1.TagName).Label = dd("ID_MSGGCA0008")
        GrigliaGrandezze.ActiveSheet.Columns(GCol1.UM).Label = dd("ID_MSGGCA0009")

        GrigliaUtenze.ActiveSheet.Columns(GCol2.Descrizione).Label = dd("ID_MSGGCA0010")
        GrigliaUtenze.ActiveSheet.Columns(GCol2.TagNameStato).Label = dd("ID_MSGGCA0011")
        GrigliaUtenze.ActiveSheet.Columns(GCol2.TagNameForzCMD).Label = dd("ID_MSGGCA0012")
        GrigliaUtenze.ActiveSheet.Columns(GCol2.TagNameForzSTS).Label = dd("ID_MSGGCA0013")


        CaricaTags()


        Me.BackColor = ColoreDefault

    End Sub

    Private Sub CaricaListBox()
    End Sub

    ''' <summary>
    ''' Fills htTags and lstTags from the query, then rebuilds both grids from Tags; it must run
    ''' before any drop, since the drop handlers index ds.Tables(0).
    ''' </summary>
    Private Sub CaricaTags()
        Dim sql As String

        sql = "select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where tbl_driverdesc.drivertype = '8'"
        sql = "select tbl_tags.id,tbl_tags.description from tbl_tags left join tbl_controllotagcomando on tbl_tags.type=tbl_controllotagcomando.tipotag where tbl_controllotagcomando.tipocomando='56' order by tbl_tags.description"
        cu.readQuery(sql, ds)
        ' Each row goes into htTags and lstTags in the same order, so list index i is row i of
        ' ds.Tables(0), which the drop handlers rely on; Hashtable.Add throws on a repeated id.
        For Each dr As DataRow In ds.Tables(0).Rows
            htTags.Add(dr.Item("id"), dr.Item("description"))
            lstTags.Items.Add(dr.Item("id") & "-" & dr.Item("description"))

        Next

        If lstTags.Items.Count > 0 Then
            lstTags.SelectedIndex = 0
        End If

        'Formato: KW:TAGID:DESCRIZIONE:UM;U<n>:TAGIDSTATO:TAGIDFORZCMD:TAGIDFORZSTS:DESCRIZIONE;
        Try
            Dim idx_utenzeI As Integer = 0
            ' An empty Tags leaves both grids as designed.
            If Tags <> "" Then

                idx_utenzeI = 0
                ' Example: "KW:15:Potenza:kW;U2:7:8:9:Forno;" gives two parts: the first appends a
                ' GrigliaGrandezze row with Tagid 15, Descrizione "Potenza" and UM "kW"; the
                ' second fills row 1 of GrigliaUtenze with ids 7, 8, 9 and "Forno". The empty
                ' piece after the final ';' is skipped.
                Dim part() As String = Split(Tags, ";")
                For idx = 0 To part.GetLength(0) - 1
                    If part(idx) <> "" Then
                        Dim part2() As String = Split(part(idx), ":")

                        ' The number after U places the load at row n-1, so a load returns to the
                        ' row it was saved from; a non-numeric suffix or fewer than five fields
                        ' raises an exception, handled by the Catch, and rows already filled stay.
                        If part2(0).ToUpper.StartsWith("U") Then
                            idx_utenzeI = Integer.Parse(part2(0).Substring(1))
                            idx_utenzeI = idx_utenzeI - 1

                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.Descrizione).Text = part2(4)

                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagidStato).Text = part2(1)
                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagidForzCMD).Text = part2(2)
                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagidForzSTS).Text = part2(3)

                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagNameStato).Text = part2(1)
                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagNameForzCMD).Text = part2(2)
                            GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagNameForzSTS).Text = part2(3)

                            ' When the id is found in htTags, the name cell becomes id, newline,
                            ' description, the same layout a drop writes.
                            If htTags.Contains(part2(1)) Then
                                GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagNameStato).Text &= Environment.NewLine & htTags(part2(1))
                            End If
                            If htTags.Contains(part2(2)) Then
                                GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagNameForzCMD).Text &= Environment.NewLine & htTags(part2(2))
                            End If
                            If htTags.Contains(part2(3)) Then
                                GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagNameForzSTS).Text &= Environment.NewLine & htTags(part2(3))
                            End If

                        Else
                            ' Any part not starting with U is taken as a quantity, whatever its
                            ' first field, and is appended below the last row with data, so
                            ' quantities appear in string order.
                            Dim row As Integer = GrigliaGrandezze.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                            GrigliaGrandezze.ActiveSheet.Cells(row + 1, GCol1.Tagid).Text = part2(1)
                            GrigliaGrandezze.ActiveSheet.Cells(row + 1, GCol1.TagName).Text = part2(1)
                            ' Here the description is joined to the id with '-' rather than the
                            ' newline used by the drop handler.
                            If htTags.Contains(part2(1).ToString) Then
                                GrigliaGrandezze.ActiveSheet.Cells(row + 1, GCol1.TagName).Text &= "-" & htTags(part2(1)).ToString
                            End If
                            GrigliaGrandezze.ActiveSheet.Cells(row + 1, GCol1.Descrizione).Text = part2(2)
                            GrigliaGrandezze.ActiveSheet.Cells(row + 1, GCol1.UM).Text = part2(3)

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any parse error shows its message; the dialog stays open with the rows filled before
            ' the failure.
            MsgBox(dd("ID_MSGGCA0014") & " " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Dim ds As New DataSet
    Dim htTags As New Hashtable
    Public Tags As String
    ''' <summary>
    ''' CaricaTags reads Tags during Load, so the value is stored here before the form is shown.
    ''' </summary>
    Public Sub New(ByVal Tags As String)
        InitializeComponent()
        Me.Tags = Tags
    End Sub

    ''' <summary>
    ''' When CreaStringa rejects a row the dialog stays open so the user can correct it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not CreaStringa() Then
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds into a local string and assigns Me.Tags only after both grids pass, so a rejected
    ''' attempt leaves the previous value. Rows with an empty Descrizione are skipped, which drops
    ''' rows cleared by their delete button.
    ''' </summary>
    Private Function CreaStringa() As Boolean

        Dim Tags As String = ""

        For idx_grandezze As Integer = 0 To GrigliaGrandezze.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            If GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.Descrizione).Text <> "" Then
                ' ';' and ':' are the separators of the format; a description or unit holding
                ' either would split into wrong fields when CaricaTags reads the string back. Tag
                ' ids are not checked.
                If GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.Descrizione).Text.Contains(";") Or _
                    GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.UM).Text.Contains(";") Or GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.UM).Text.Contains(":") Or _
                    GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.Descrizione).Text.Contains(":") Then
                    MsgBox(dd("ID_MSGGCA0001") & " (';',':')", MsgBoxStyle.Critical)
                    Return False
                End If
                'definizione grandezze: KW:TAGID:DESCRIZIONE:UM;
                Tags &= "KW:" & GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.Tagid).Text & ":" & GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.Descrizione).Text & ":" & GrigliaGrandezze.ActiveSheet.Cells(idx_grandezze, GCol1.UM).Text & ";"
            End If
        Next

        'definizione utenze: U<n>:TAGIDSTATO:TAGIDFORZCMD:TAGIDFORZSTS:DESCRIZIONE;
        For idx_utenzeI As Integer = 0 To GrigliaUtenze.ActiveSheet.GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
            ' The load number is row index + 1, matching the n-1 used when parsing; cleared rows
            ' leave gaps, so filled rows 0 and 2 give U1 and U3.
            If GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.Descrizione).Text <> "" Then

                If GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.Descrizione).Text.Contains(";") Or _
                    GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.Descrizione).Text.Contains(":") Then
                    MsgBox(dd("ID_MSGGCA0001") & " (';',':')", MsgBoxStyle.Critical)
                    Return False
                End If
                ' Example: row 2 with ids 10, 11, 12 and description "Forno" gives
                ' "U3:10:11:12:Forno;".
                Tags &= "U" & (idx_utenzeI + 1).ToString & ":" & GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagidStato).Text & ":" & GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagidForzCMD).Text & ":" & GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.TagidForzSTS).Text & ":" & GrigliaUtenze.ActiveSheet.Cells(idx_utenzeI, GCol2.Descrizione).Text & ";"
            End If
        Next
        Me.Tags = Tags
        Return True
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Integer SelectedIndex becomes a string, so the drag data is text, the only format the
    ''' DragEnter handlers accept.
    ''' </summary>
    Private Sub lstTags_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstTags.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            dragdrop_value = lstTags.SelectedIndex
            lstTags.DoDragDrop(dragdrop_value, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Clears the clicked row from column 0 across every column; the final True limits the clear to
    ''' data. The row itself stays, so other loads keep their numbers.
    ''' </summary>
    Private Sub GrigliaUtenze_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GrigliaUtenze.ButtonClicked
        If e.Column = GCol2.ButtonDelete Then
            GrigliaUtenze.ActiveSheet.ClearRange(e.Row, GCol2.TagidStato, 1, GrigliaUtenze.ActiveSheet.ColumnCount, True)
        End If
    End Sub

    Private Sub GrigliaUtenze_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrigliaUtenze.DragDrop
        ' The first selection is the single cell DragOver last selected under the cursor, i.e. the
        ' drop target.
        Dim cr As FarPoint.Win.Spread.Model.CellRange = GrigliaUtenze.ActiveSheet.GetSelection(0)

        ' Only columns after the description accept a drop. A drop on a name column also copies the id
        ' into the matching id column.
        If cr.Column > GCol2.Descrizione Then
            ' The dataset row comes from the parsed list index, relying on lstTags and
            ' ds.Tables(0) sharing order.
            GrigliaUtenze.ActiveSheet.Cells(cr.Row, cr.Column).Text = ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("ID") & Environment.NewLine & ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("description")

            If cr.Column = GCol2.TagNameStato Then GrigliaUtenze.ActiveSheet.Cells(cr.Row, GCol2.TagidStato).Text = ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("ID")
            If cr.Column = GCol2.TagNameForzSTS Then GrigliaUtenze.ActiveSheet.Cells(cr.Row, GCol2.TagidForzSTS).Text = ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("ID")
            If cr.Column = GCol2.TagNameForzCMD Then GrigliaUtenze.ActiveSheet.Cells(cr.Row, GCol2.TagidForzCMD).Text = ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("ID")

        End If
    End Sub

    ''' <summary>
    ''' Only text data gets the Move effect; any other drag keeps no effect, so DragDrop never fires
    ''' for it.
    ''' </summary>
    Private Sub GrigliaUtenze_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrigliaUtenze.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Converts the screen point to client coordinates, finds the cell under it and replaces the
    ''' current selection with that one cell; the -1 check skips points not over a cell, leaving the
    ''' selection as it was.
    ''' </summary>
    Private Sub GrigliaUtenze_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrigliaUtenze.DragOver
        Dim pt As Point = GrigliaUtenze.PointToClient(New Point(e.X, e.Y))
        Dim cr As FarPoint.Win.Spread.Model.CellRange = GrigliaUtenze.GetCellFromPixel(0, 0, pt.X, pt.Y)
        If cr.ColumnCount <> -1 And cr.RowCount <> -1 Then
            Dim crs As FarPoint.Win.Spread.Model.CellRange = GrigliaUtenze.ActiveSheet.GetSelection(0)
            If Not crs Is Nothing Then
                GrigliaUtenze.ActiveSheet.RemoveSelection(crs.Row, crs.Column, crs.RowCount, crs.ColumnCount)
            End If
            GrigliaUtenze.ActiveSheet.AddSelection(cr.Row, cr.Column, 1, 1)
        End If
    End Sub

    ''' <summary>
    ''' Same row clear as for GrigliaUtenze, for quantities.
    ''' </summary>
    Private Sub GrigliaGrandezze_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles GrigliaGrandezze.ButtonClicked
        If e.Column = GCol1.ButtonDelete Then
            GrigliaGrandezze.ActiveSheet.ClearRange(e.Row, GCol1.Tagid, 1, GrigliaGrandezze.ActiveSheet.ColumnCount, True)
        End If
    End Sub

    Private Sub GrigliaGrandezze_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrigliaGrandezze.DragDrop
        Dim cr As FarPoint.Win.Spread.Model.CellRange = GrigliaGrandezze.ActiveSheet.GetSelection(0)

        ' Only columns past Descrizione accept a drop, and any of them also sets Tagid, so
        ' dropping on UM still changes the saved id.
        If cr.Column > 1 Then
            GrigliaGrandezze.ActiveSheet.Cells(cr.Row, GCol1.Tagid).Text = ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("ID")
            GrigliaGrandezze.ActiveSheet.Cells(cr.Row, cr.Column).Text = ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("ID") & Environment.NewLine & ds.Tables(0).Rows(Integer.Parse(dragdrop_value))("description")
        End If
    End Sub

    Private Sub GrigliaGrandezze_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrigliaGrandezze.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Same selection tracking as GrigliaUtenze_DragOver, so the drop handler finds the target
    ''' cell.
    ''' </summary>
    Private Sub GrigliaGrandezze_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles GrigliaGrandezze.DragOver
        Dim pt As Point = GrigliaGrandezze.PointToClient(New Point(e.X, e.Y))
        Dim cr As FarPoint.Win.Spread.Model.CellRange = GrigliaGrandezze.GetCellFromPixel(0, 0, pt.X, pt.Y)
        If cr.ColumnCount <> -1 And cr.RowCount <> -1 Then
            Dim crs As FarPoint.Win.Spread.Model.CellRange = GrigliaGrandezze.ActiveSheet.GetSelection(0)
            If Not crs Is Nothing Then
                GrigliaGrandezze.ActiveSheet.RemoveSelection(crs.Row, crs.Column, crs.RowCount, crs.ColumnCount)
            End If
            GrigliaGrandezze.ActiveSheet.AddSelection(cr.Row, cr.Column, 1, 1)
        End If
    End Sub

    Private Sub lstTags_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTags.SelectedIndexChanged

    End Sub

    Private Sub GrigliaUtenze_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles GrigliaUtenze.CellClick
    End Sub

    ''' <summary>
    ''' GrigliaUtenze zoom steps by 0.05 per click; Button4 resets it to 1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        GrigliaUtenze.ActiveSheet.ZoomFactor -= 0.05
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        GrigliaUtenze.ActiveSheet.ZoomFactor += 0.05
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        GrigliaUtenze.ActiveSheet.ZoomFactor = 1
    End Sub

    ''' <summary>
    ''' GrigliaGrandezze zoom steps by 0.05 per click; Button5 resets it to 1.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GrigliaGrandezze.ActiveSheet.ZoomFactor -= 0.05
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        GrigliaGrandezze.ActiveSheet.ZoomFactor += 0.05
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        GrigliaGrandezze.ActiveSheet.ZoomFactor = 1
    End Sub

    Private Sub GrigliaGrandezze_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles GrigliaGrandezze.CellClick
    End Sub
End Class
