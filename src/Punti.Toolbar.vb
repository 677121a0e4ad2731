' Runs the toolbars, device list and grid of the Punti tag editor. Selecting a device in TreeView1
' loads its tags into the Griglia spreadsheet, grid events set DatiModificati, and Salva registers
' SaveTags as the DoWork handler of BackWorker before calling WaitStart. Tags removed from the
' grid are only queued in TagToRemove and leave the database when the device is saved, so Annulla
' or a change of device drops the queued removals. LastDeviceIndex is the row of dsDev for the
' current device, and it is passed to the checks, the save and the blocks dialog.
Imports FarPoint.Win.Spread

Partial Public Class Punti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With unsaved changes it asks first; on No the previous device is selected again, with
    ''' loading set so that this handler does nothing meanwhile.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Set while the handler itself reselects a node, so the AfterSelect raised by that
        ' reselection returns at once.
        If loading Then Exit Sub
        If DatiModificati Then
            If MsgBox(ML("ID_MSGPTI0040"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.No Then
                loading = True
                For Each nd As TreeNode In TreeView1.Nodes
                    ' Node Tags hold the device index as text, so comparing them with
                    ' LastDeviceIndex finds the previous device.
                    If nd.Tag = LastDeviceIndex.ToString Then TreeView1.SelectedNode = nd
                Next
                loading = False
                Exit Sub
            End If
        End If
        ' Queued removals belong to the previous device and are dropped.
        TagToRemove.Clear()
        LoadTags()
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "SALVA"
                If TreeView1.SelectedNode Is Nothing Then
                    MsgBox(ML("ID_MSGPTI0041"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' A save needs data in the grid or queued removals. After ELIMINA the grid is
                ' empty, but the queued ids still allow the save.
                If Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) < 0 And TagToRemove.Count = 0 Then
                    MsgBox(ML("ID_MSGPTI0003"), MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                ' The checks run first: a refused save shows their message, not the saved one.
                If Not ControllaCampi(LastDeviceIndex, LastDeviceIndex) Then Exit Sub
                ' SaveTags clears DatiModificati when it commits; the tags are then read back.
                WorkerReset()
                AddHandler BackWorker.DoWork, AddressOf SaveTags
                WaitStart(ML(""), ML("ID_MSGPTI0002", bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(LastDeviceIndex)("ID"))), False, New Object() {LastDeviceIndex, LastDeviceIndex})
                ' When DatiModificati is still True, the grid is left as the user had it.
                If Not DatiModificati Then LoadTags()
            Case "ANNULLA"
                If MsgBox(ML("ID_MSGPTI0043"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                    TagToRemove.Clear()
                    LoadTags()
                End If
            Case "ELIMINA"
                ' The tags are deleted from the database when the device is saved.
                If MsgBox(ML("ID_MSGPTI0042"), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                    ' Only rows with an id are queued; setting the row count to 0 and back to
                    ' MaxTagSupportati leaves a blank grid of full size.
                    For r As Integer = 0 To Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        If Griglia.ActiveSheet.Cells(r, 0).Text <> "" Then TagToRemove.Add(Griglia.ActiveSheet.Cells(r, 0).Text)
                    Next
                    Griglia.ActiveSheet.Rows.Count = 0
                    Griglia.ActiveSheet.Rows.Count = bDBE.MaxTagSupportati
                    DatiModificati = True
                End If
            Case "ESCI"
                Close()
        End Select
    End Sub

    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "ELIMINA"
                Dim r As Integer = Griglia.ActiveSheet.ActiveRowIndex
                If MsgBox(ML("ID_MSGPTI0046", Griglia.ActiveSheet.Cells(r, 0).Text, vbCrLf), MsgBoxStyle.YesNo + MsgBoxStyle.Question, Moduloapplicazione) = MsgBoxResult.Yes Then
                    ' A row without an id was never stored, so it is removed without being queued;
                    ' RemoveRows moves the rows below up by one.
                    If Griglia.ActiveSheet.Cells(r, 0).Text <> "" Then TagToRemove.Add(Griglia.ActiveSheet.Cells(r, 0).Text)
                    Griglia.ActiveSheet.RemoveRows(r, 1)
                    DatiModificati = True
                End If
            Case "NUOVO"
                InserimentoRapido()
        End Select
    End Sub

    ''' <summary>
    ''' Adds the wizard's numbered series after the last filled row: id and name are prefix, number
    ''' and suffix; the address grows by the chosen step.
    ''' </summary>
    Private Sub InserimentoRapido()
        If TreeView1.SelectedNode Is Nothing Then
            MsgBox(ML("ID_MSGPTI0041"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim f As New InserimentoRapidoTags(driverType)
        If f.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Writing starts after the last filled row. For example, numbers 1 to 3 with prefix "T",
        ' start address 100 and step 2 give T1 at 100, T2 at 102 and T3 at 104.
        Dim riga As Integer = Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
        Dim indirizzo As Integer = CInt(f.DaIndirizzo)
        For n As Integer = CInt(f.Danumero) To CInt(f.Anumero)
            ' The sheet grows one row at a time once the series reaches its end.
            If riga >= Griglia.ActiveSheet.RowCount Then Griglia.ActiveSheet.RowCount += 1
            With Griglia.ActiveSheet
                .Cells(riga, 0).Text = f.Prefisso & n & f.Suffisso
                .Cells(riga, 1).Text = f.Prefisso & n & f.Suffisso
                .Cells(riga, 2).Text = indirizzo
                .Cells(riga, 3).Text = f.Tipo
                .Cells(riga, 21).Text = f.SlaveId
                ' Runs after id, name, address, type and slave are set on the row, and before the
                ' settings for driver type 3.
                Modificariga(riga, LastDeviceIndex)
                If driverType = "3" Then
                    .Cells(riga, 26).Value = 0
                    .Cells(riga, 27).Text = f.cmbAreaType.Text
                    ModificaRigaHakko(riga)
                End If
                ' Scaling and swap columns are written only when the wizard returned a MinRaw.
                If f.MinRaw <> "" Then
                    .Cells(riga, 35).Text = f.MinRaw
                    .Cells(riga, 36).Text = f.MaxRaw
                    .Cells(riga, 37).Text = f.MinEu
                    .Cells(riga, 38).Text = f.MaxEu
                    .Cells(riga, 39).Value = f.SwapBytes
                    .Cells(riga, 40).Value = f.SwapBits
                End If
            End With
            indirizzo += CInt(f.Incrementadi)
            riga += 1
        Next
        DatiModificati = True
    End Sub

    Private Sub btnBlocchi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBlocchi.Click
        ' The id and description are those of the current device's row in dsDev.
        Dim f As New BlocchiDispositivo(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(LastDeviceIndex)("ID")), bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(LastDeviceIndex)("Description")))
        f.ShowDialog()
    End Sub

    Private Sub Griglia_Modificata(ByVal sender As Object, ByVal e As System.EventArgs) Handles Griglia.CellClick, Griglia.EditChange, Griglia.KeyUp
        ' Any click, edit or key release in the grid counts as a change, even when no value was
        ' altered.
        DatiModificati = True
    End Sub

End Class
