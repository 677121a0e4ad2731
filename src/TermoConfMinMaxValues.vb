' Dialog that edits a threshold configuration string: either one static numeric value or a dynamic
' list of tag, value and threshold triples. The constructor stores the incoming string and the tag
' DataSet. Load fills the tag tree from column "id" of the first table and decodes the string into
' the text box or the grid, with caricamento set so those writes do not count as edits.
' Double-clicking a tag fills the next free grid row, tracked by rigaattiva. OK re-encodes the
' controls through CreaStringaConf, whose "*" result keeps the dialog open, and FormClosing asks
' for confirmation while DataChanged is set.
Imports FarPoint.Win.Spread
Imports System.Windows.Forms
Imports FarPoint.Win.Spread.CellType



Public Class TermoConfMinMaxValues

    ''' <summary>
    ''' Encoded configuration passed in and, after OK, read back by the caller; "" means no value,
    ''' and text containing "=" means dynamic mode.
    ''' </summary>
    Public StringaConf As String = ""
    Private DsTags As DataSet
    ''' <summary>
    ''' Index of the next grid row to fill, whether by loading or by a tag double-click; it steps
    ''' back by one when a row is deleted.
    ''' </summary>
    Private rigaattiva As Integer = 0
    ''' <summary>
    ''' Fixed number of grid rows kept available; it is applied again after each deletion so the
    ''' grid never shrinks.
    ''' </summary>
    Private Const maxrowcount As Integer = 500
    ''' <summary>
    ''' Row last entered in the grid, set by Griglia_RowEnter and used as the row to delete.
    ''' </summary>
    Dim activerowindex As Integer = -1
    ''' <summary>
    ''' Set by any user edit; while it is true, FormClosing asks for confirmation.
    ''' </summary>
    Dim DataChanged As Boolean = False
    ''' <summary>
    ''' True only while Load fills the controls, so event handlers fired by those writes do not set
    ''' DataChanged.
    ''' </summary>
    Dim caricamento As Boolean = False
    Dim TipoSoglia As String = ""

    Public Sub New(ByVal Stringa As String, ByRef DatasetTags As DataSet, ByVal TipoSoglia As String)
        InitializeComponent()

        StringaConf = Stringa
        DsTags = DatasetTags
        Me.TipoSoglia = TipoSoglia

    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' On failure CreaStringaConf returns "*" after showing a message, so the dialog stays
        ' open; on success DataChanged is cleared first so FormClosing does not prompt.
        StringaConf = CreaStringaConf()
        If Not StringaConf = "*" Then
            DataChanged = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Scans the dynamic rows from the top: the first row must have a tag, and every tagged row
    ''' must have value and threshold cells that parse as Double. The scan returns True at the first
    ''' row whose tag cell is Nothing, so rows after that gap are not checked.
    ''' </summary>
    Private Function ControllaGriglia() As Boolean

        If IsNothing(Griglia.Rows(0).Cells(0).Value) OrElse Griglia.Rows(0).Cells(0).Value.ToString.Trim = "" Then
            MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN063"), MsgBoxStyle.Critical)
            Return False
        End If

        For I = 0 To Griglia.Rows.Count - 1
            If Not IsNothing(Griglia.Rows(I).Cells(0).Value) Then
                If IsNothing(Griglia.Rows(I).Cells(1).Value) Or IsNothing(Griglia.Rows(I).Cells(2).Value) Then
                    MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN064", CStr(I + 1)), MsgBoxStyle.Critical)
                    Return False
                End If

                Dim val As Double = 0
                Try
                    val = Double.Parse(Griglia.Rows(I).Cells(1).Value.ToString)
                Catch ex As Exception
                    MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN065", CStr(I + 1)), MsgBoxStyle.Critical)
                    Return False
                End Try

                Try
                    val = Double.Parse(Griglia.Rows(I).Cells(2).Value.ToString)
                Catch ex As Exception
                    MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN065", CStr(I + 1)), MsgBoxStyle.Critical)
                    Return False
                End Try
            Else
                Return True
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns the string to store, or "*" when validation fails or an exception is caught.
    ''' </summary>
    Private Function CreaStringaConf()
        Try
            Dim tagsep As String = "="

            If rbDynamic.Checked = True Then
                If Not ControllaGriglia() Then
                    ' Exit Try jumps to the final Return "*"; ControllaGriglia has already shown
                    ' the message.
                    Exit Try
                End If
                Dim St As String = ""
                With Griglia
                    For I = 0 To .RowCount - 1

                        If IsNothing(.Rows(I).Cells(0).Value) Then
                            Exit For
                        End If
                        ' Each tagged row adds "*tag=value=threshold"; rows (T1,10,20) and
                        ' (T2,5,8) give "*T1=10=20*T2=5=8", and Substring(1) drops the leading "*"
                        ' to give "T1=10=20*T2=5=8".
                        St &= "*" & .Rows(I).Cells(0).Value & tagsep & .Rows(I).Cells(1).Value & tagsep & .Rows(I).Cells(2).Value
                    Next
                End With
                Return St.Substring(1)
            Else
                'verifica che sia un numero
                If Not txtValue.Text.Trim = "" Then
                    Dim val As Double = 0
                    Try
                        val = Double.Parse(txtValue.Text)
                    Catch ex As Exception
                        MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN065"), MsgBoxStyle.Critical)
                        Return "*"
                    End Try
                    ' The parsed number is discarded and the text itself is returned untrimmed; an
                    ' empty box returns "".
                    Return txtValue.Text
                Else
                    Return txtValue.Text
                End If
            End If
        Catch ex As Exception
            MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN065"), MsgBoxStyle.Critical)
        End Try
        Return "*"
    End Function

    ''' <summary>
    ''' Handles rbStatic only, and in either direction reads rbDynamic to decide which input is
    ''' active: dynamic mode enables the grid panel and disables the text box, and static mode does
    ''' the reverse.
    ''' </summary>
    Private Sub rbStatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStatic.CheckedChanged
        If Not caricamento Then
            DataChanged = True
        End If

        If rbDynamic.Checked Then
            Panel1.Enabled = True
            txtValue.Enabled = False
        Else
            Panel1.Enabled = False
            txtValue.Enabled = True
            txtValue.Focus()
        End If
    End Sub

    Private Sub TermoConfMinMaxValues_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If DataChanged Then
            ' Answering No cancels the close and keeps the edits on screen; this applies to Cancel
            ' and to any other way of closing while DataChanged is set.
            If (MsgBox(MultiLanguage.TranslateString("ID_MSGTGEN043"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.No) Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub Traduci()
        Me.Text = MultiLanguage.TranslateString("ID_DLGTERMOMINMAX")
        rbStatic.Text = MultiLanguage.TranslateString("ID_BTNSTATICO")
        rbDynamic.Text = MultiLanguage.TranslateString("ID_BTNDINAMICO")
        gbTags.Text = MultiLanguage.TranslateString("ID_GBELENCOVARIABILI")
        gbElenco.Text = MultiLanguage.TranslateString("ID_GBELENCOSOGLIE")
        btnEliminaRiga.Text = MultiLanguage.TranslateString("ID_BTNELIMINARIGA")
        Griglia.Columns(0).HeaderText = MultiLanguage.TranslateString("ID_TXTTAG")
        Griglia.Columns(1).HeaderText = MultiLanguage.TranslateString("ID_TXTVALORE")
        Griglia.Columns(2).HeaderText = MultiLanguage.TranslateString("ID_TXTSOGLIA")
    End Sub
    Private Sub TermoConfMinMaxValues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Traduci()
        ' Appends the threshold type given to the constructor to the translated title.
        Text += " (" & TipoSoglia & ")"
        caricamento = True
        ' The rows must exist before decoding or tag double-clicks write into them by index.
        Griglia.RowCount = maxrowcount
        If StringaConf = "" Then
            rbStatic.Checked = True
        Else
            ' Any "=" selects dynamic mode; a plain value goes into the text box instead.
            If StringaConf.Contains("=") Then
                rbDynamic.Checked = True
            Else
                rbStatic.Checked = True
                txtValue.Text = StringaConf
            End If
        End If
        Dim row As DataRow
        For Each row In DsTags.Tables(0).Rows
            If Not row("id").ToString.Trim = "" Then
                Dim tn As New TreeNode
                tn.Text = row("id")
                tn.Tag = row("id")
                tvTags.Nodes.Add(tn)
            End If
        Next
        If Not StringaConf = "" AndAlso StringaConf.Contains("=") Then
            ' Each "*"-separated entry is split on "=" into tag, value and threshold; "T1=10=20"
            ' fills one row with T1, 10 and 20, and rigaattiva ends one past the last loaded row.
            For Each tmpstring In StringaConf.Split("*")
                Griglia.Rows(rigaattiva).Cells(0).Value = tmpstring.Split("=")(0)
                Griglia.Rows(rigaattiva).Cells(1).Value = tmpstring.Split("=")(1)
                Griglia.Rows(rigaattiva).Cells(2).Value = tmpstring.Split("=")(2)
                rigaattiva += 1
            Next
        End If
        caricamento = False
    End Sub

    Private Sub tvTags_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvTags.DoubleClick
        If tvTags.Nodes.Count > 0 Then
            ' Writes the selected node's tag into the tag cell of the next free row; the user
            ' types the value and threshold.
            Griglia.Rows(rigaattiva).Cells(0).Value = tvTags.SelectedNode.Tag
            rigaattiva += 1
            DataChanged = True
        End If
    End Sub

    Private Sub tvTags_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvTags.AfterSelect

    End Sub

    Private Sub btnEliminaRiga_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaRiga.Click
        If Not IsNothing(Griglia.Rows(activerowindex).Cells(0).Value) Then
            ' RemoveAt shifts the later rows up, so rigaattiva steps back by one and RowCount
            ' restores the 500-row total.
            Griglia.Rows.RemoveAt(activerowindex)
            rigaattiva -= 1
            Griglia.RowCount = maxrowcount
            DataChanged = True
        End If
    End Sub

    Private Sub Griglia_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellEndEdit
        If Not caricamento Then
            DataChanged = True
        End If
    End Sub

    Private Sub Griglia_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.RowEnter
        activerowindex = e.RowIndex
    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        If Not caricamento Then
            DataChanged = True
        End If
    End Sub

    Private Sub Griglia_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub
End Class
