''' <summary>
''' A dialog for saving, overwriting, renaming, deleting and choosing named templates kept as rows
''' of tbl_xparameters, where par selects the template family, ix1 holds the name and val holds the
''' content. The constructor picks the par value from the command code, and Load fills the list with
''' the names stored under it. The caller must set StringaTermo before the form loads, because Load
''' calls Trim on it; Add stores that text under the typed name. Set copies the chosen row's val
''' back into StringaTermo and closes with DialogResult OK, so the caller reads StringaTermo
''' afterwards. Rename and delete are reached from the context menu shown on a right click over the
''' list.
''' </summary>
Public Class TermoTemplates
    Public StringaTermo As String
    ''' <summary>
    ''' Default value only; the constructor always overwrites it with the code it receives.
    ''' </summary>
    Public TipoComando As Integer = 78

    ''' <summary>
    ''' Used as the par filter in every query, so it decides which family of templates the form
    ''' sees.
    ''' </summary>
    Dim templatetype As String = "TEMPLATETERMOSTATO" 'TEMPLATEPAGINAGENERICA
    Sub New(ByVal TpComando As Integer)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungi qualunque inizializzazione dopo la chiamata a InitializeComponent().
        TipoComando = TpComando 'imposto il comando di stato completo
        ' New(80) gives TEMPLATEPAGINAGENERICA; New(78) or any other code gives
        ' TEMPLATETERMOSTATO.
        Select Case TipoComando
            Case 80 '-----------------------------------------------------------------------Comando stato
                templatetype = "TEMPLATEPAGINAGENERICA"
            Case Else '---------------------------------------------------------------------------------Neutro
                templatetype = "TEMPLATETERMOSTATO"
        End Select
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlTesto(ByVal valore As Object) As String
        Return Replace(CStr(valore), "'", "''")
    End Function

    Private Sub TermoTemplates_Load(sender As Object, e As EventArgs) Handles Me.Load


        Traduci()
        Dim mydset As New DataSet
        Dim townTable As DataTable
        Dim row As DataRow
        ' Only ix1 is shown in the list; ix2 and val are read but not used here.
        cu.readQuery("select ix1,ix2,val from tbl_xparameters where par='" & templatetype & "'", mydset)
        townTable = mydset.Tables(0)
        For Each row In townTable.Rows
            ListBox1.Items.Add(row("ix1"))
        Next

        ' Add stays disabled when there is no content to store.
        If StringaTermo.Trim <> "" Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only the title depends on the command code; the other captions use the same keys for both
    ''' families.
    ''' </summary>
    Private Sub Traduci()
        Select Case TipoComando
            Case 80
                Me.Text = dd("ID_MSGTGEN103")
            Case Else
                Me.Text = dd("ID_MSGTGEN036")
        End Select
        gbTemplate.Text = dd("ID_MSGTGEN037")
        lblTempateName.Text = dd("ID_MSGTGEN038")
        btnAdd.Text = dd("ID_MSGTGEN039")
        btnSet.Text = dd("ID_MSGTGEN040")
        btnClose.Text = dd("ID_MSGTGEN041")
        RinominaToolStripMenuItem.Text = dd("ID_MSGTGEN042")
        EliminaToolStripMenuItem.Text = dd("ID_MSGTGEN043")
    End Sub


    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If txtTemplateName.Text.Trim = "" Then
            MsgBox(dd("ID_MSGTGEN044"), MsgBoxStyle.Critical)
            txtTemplateName.Focus()
            Exit Sub
        End If

        ' Names containing a semicolon are rejected before any lookup or write.
        If txtTemplateName.Text.Contains(";") Then
            MsgBox(dd("ID_MSGTGEN045"), MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim ritorno As Boolean = False
        ' The match ignores case, so "Casa" matches an existing "CASA" and leads to the overwrite
        ' branch instead of an insert.
        For Each elemento As String In ListBox1.Items
            If txtTemplateName.Text.ToUpper = elemento.ToUpper Then
                ritorno = True
                Exit For
            End If
        Next

        If ritorno = True Then
            If MsgBox(dd("ID_MSGTGEN070"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' Only val is replaced, and the row is matched on the name as typed, so the list
                ' needs no change.
                cu.execQuery("update tbl_xparameters set val='" & SqlTesto(StringaTermo) & "' where par='" & templatetype & "' and ix1='" & SqlTesto(txtTemplateName.Text) & "'")
                MsgBox(dd("ID_MSGTGEN071"), MsgBoxStyle.Information)
            End If

        Else
            ' ix2 is stored empty, and the name is added to the list directly instead of reloading
            ' it from the table.
            cu.execQuery("insert into tbl_xparameters (par,ix1,ix2,val) values ('" & templatetype & "','" & SqlTesto(txtTemplateName.Text) & "','','" & SqlTesto(StringaTermo) & "')")
            ListBox1.Items.Add(txtTemplateName.Text)

        End If


    End Sub

    Private Sub btnSet_Click(sender As Object, e As EventArgs) Handles btnSet.Click
        Dim elenco As String = ""
        ' Exactly one selected name is required; none or several are refused.
        If ListBox1.SelectedIndices.Count <> 1 Then
            MsgBox(dd("ID_MSGTGEN047"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        elenco &= ListBox1.Items(ListBox1.SelectedIndices(0))
        If MsgBox(dd("ID_MSGTGEN046") & elenco, MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Dim mydset As New DataSet
            ' The name comes from the list, so a matching row is expected; its val becomes the
            ' result handed back to the caller.
            cu.readQuery("select * from tbl_xparameters where par='" & templatetype & "' and ix1='" & SqlTesto(ListBox1.Items(ListBox1.SelectedIndices(0))) & "'", mydset)
            StringaTermo = mydset.Tables(0).Rows(0)("val")

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub RinominaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RinominaToolStripMenuItem.Click
        Rinomina()
    End Sub
    Private Sub Rinomina()
        If ListBox1.SelectedIndices.Count <= 0 Then
            MsgBox(dd("ID_MSGTGEN049"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim nuovonome As String = InputBox("Nome", "Rinomina", ListBox1.Items(ListBox1.SelectedIndices(0)))
        ' InputBox returns an empty string on Cancel, so Cancel, an empty name and an unchanged
        ' name all end the rename without writing.
        If nuovonome = "" Or nuovonome = ListBox1.Items(ListBox1.SelectedIndices(0)) Then Exit Sub

        Dim dset As New DataSet
        ' If the new name is already stored under the same par, the rename is refused, which keeps
        ' names unique within a family.
        If cu.readQuery("select par from tbl_xparameters where par='" & templatetype & "' and ix1='" & SqlTesto(nuovonome) & "'", dset) > 0 Then
            MsgBox(dd("ID_MSGTGEN048"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        cu.execQuery("update tbl_xparameters set ix1='" & SqlTesto(nuovonome) & "' where par='" & templatetype & "' and ix1='" & SqlTesto(ListBox1.Items(ListBox1.SelectedIndices(0))) & "'")
        ' The item is replaced in place, so its position in the list stays the same.
        ListBox1.Items.Item(ListBox1.SelectedIndices(0)) = nuovonome
    End Sub

    Private Sub Elimina()
        If ListBox1.SelectedIndices.Count <= 0 Then
            MsgBox(dd("ID_MSGTGEN051"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox(dd("ID_MSGTGEN050"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            cu.execQuery("delete from tbl_xparameters where par='" & templatetype & "' and ix1='" & SqlTesto(ListBox1.Items(ListBox1.SelectedIndices(0))) & "'")
            ' The list entry is removed only after the delete statement, so the list mirrors the
            ' table.
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndices(0))

        End If

    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        Elimina()
    End Sub

    Private Sub ListBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles ListBox1.MouseClick
        ' The menu opens at the click position only for the right button; a left click just
        ' changes the selection.
        If e.Button = MouseButtons.Right Then ContextMenuStrip1.Show(sender, e.Location)
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            If ListBox1.SelectedIndex < 0 Then
                MsgBox(dd("ID_MSGTGEN047"), MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Copying the selected name into the text box means that Add with an unedited name
            ' overwrites that template.
            txtTemplateName.Text = ListBox1.Items(ListBox1.SelectedIndex).ToString

        Catch ex As Exception

            MsgBox("Generic error: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

    End Sub
End Class
