Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DoWork handler for the import. It loads the export file into a DataSet and, inside one
    ''' transaction, empties the tables named in SRV$DELETE. It then inserts each row of every
    ''' non-SRV$ table as a literal INSERT and writes byte-array columns with a parameterized UPDATE
    ''' per row. Finally it restores generators from SRV$GEN, adds EXPORTEDAT/EXPORTEDID/IMPORTEDAT
    ''' parameters and commits. Each failure path rolls back, reports through WaitError and exits.
    ''' </summary>
    Private Sub WorkerImportDBFromFile(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' Becomes True only at the end of the SRV$GEN branch; any other way out reaches rollback
        ' instead of commit.
        Dim ResultOK As Boolean = False

        Dim Args() As Object
        Dim fileName As String

        Dim ISHAPEXBUILD As String
        Dim sp() As String

        Args = e.Argument
        fileName = Args(0)
        Dim ds As DataSet
        Dim ss_import As Boolean
        ' The transaction is opened before the file is read, so every early Exit Sub below is
        ' preceded by its own rollbackTransaction.
        cu.beginTransaction()

        Try
            ds = New DataSet()

            Try
                Dim BackupPassword As String = ""

                ' The inner Try covers only file loading. A non-empty string returned by
                ' DBECryptography.Cryptographer.ReadXml leads to a second ds.ReadXml on the same
                ' dataset.
                BackupPassword = DBECryptography.Cryptographer.ReadXml(ds, fileName)
                'Carico il file XML in un dataset
                If BackupPassword <> "" Then
                    ds.ReadXml(fileName)
                End If

            Catch ex As Exception
                cu.rollbackTransaction()
                WaitError("Internal error: unable to load DB file: " & ex.Message)
                Exit Sub
            End Try

            ss_import = False

            ' SRV$INFO must exist or the import stops. If several rows have PAR = ISHAPEXBUILD,
            ' the last one wins.
            If Not IsNothing(ds.Tables("SRV$INFO")) Then
                'ISHAPEXBUILD
                For i As Integer = 0 To ds.Tables("SRV$INFO").Rows.Count - 1
                    If ds.Tables("SRV$INFO").Rows(i)("PAR").ToString = "ISHAPEXBUILD" Then
                        ISHAPEXBUILD = ds.Tables("SRV$INFO").Rows(i)("VAL").ToString
                        sp = ISHAPEXBUILD.Split(".")
                    End If
                Next
            Else
                cu.rollbackTransaction()
                WaitError("Error: info section not found")
                Exit Sub
            End If

            ss_import = True

            If ss_import = False Then
                cu.rollbackTransaction()
                WaitError("DB version too old, import cannot continue")
                Exit Sub
            End If

            ' Counts the rows the file carries for TBL_TAGHISTORY; the count stays 0 when that
            ' table is absent or empty. It only sizes the history prompts below.
            Dim statVarCount As Integer = 0

            For Each myTable As DataTable In ds.Tables
                Application.DoEvents()
                If (myTable.TableName.ToString = "TBL_TAGHISTORY") Then
                    If (myTable.Rows.Count > 0) Then
                        statVarCount = myTable.Rows.Count()
                    End If
                End If
            Next

            ' ImportStatVar decides whether existing TBL_TAGHISTORY rows are deleted (False
            ' deletes). ImportStatVarBool decides whether the file's history rows and SEQ_TAGHIST
            ' are imported. The defaults keep the old history and skip the file's.
            Dim ImportStatVar As Boolean = True

            Dim ImportStatVarBool As Boolean = False

            ' The prompts appear only when RemoteConnection is empty. Answering No to the first
            ' prompt marks the history for deletion. For 2500 rows a second prompt offers to
            ' insert them. For 20000 rows only an information message is shown, so the old history
            ' is deleted and none is inserted.
            If (CStr(RemoteConnection) = "") Then
                If (MsgBox(dd("ID_MSGMAF0108"), MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                    ImportStatVar = False
                    If ((statVarCount > 0) And statVarCount <= 10000) Then
                        If (MsgBox(dd("ID_MSGMAF0109", {CStr(statVarCount)}), MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                            ImportStatVarBool = True
                        End If
                    ElseIf statVarCount > 10000 Then
                        MsgBox(dd("ID_MSGMAF0110", {CStr(statVarCount)}), MsgBoxStyle.Information)
                    End If
                End If
            End If

            ' Filled from the iid row of TBL_PARAMETERS during the insert loop and written back
            ' later as EXPORTEDID.
            Dim ExportedId As String = ""
            'importo Tabella SRV$DELETE
            Dim TblSrvDelete As DataTable = ds.Tables("SRV$DELETE")
            For aux As Integer = 0 To TblSrvDelete.Rows.Count - 1
                Application.DoEvents()
                '03/11/2005; svuoto Parameters tenendo i 4 parametri attuali
                If (TblSrvDelete.Rows(aux)("TABLE_NAME").ToString = "TBL_PARAMETERS") Then
                    ' Keeps the iid, ihw, DBVersion and RTLicense rows. The insert loop skips the
                    ' same four names, so they are not duplicated.
                    cu.execQuery("delete from TBL_PARAMETERS" & " WHERE PAR NOT IN ('iid', 'ihw', 'DBVersion', 'RTLicense')")
                Else
                    If (TblSrvDelete.Rows(aux)("TABLE_NAME").ToString = "TBL_TAGHISTORY") Then
                        ' History rows are deleted only when the user declined to keep them;
                        ' otherwise the table is left intact.
                        If (Not ImportStatVar) Then
                            cu.execQuery("delete from " & TblSrvDelete.Rows(aux)("TABLE_NAME").ToString)
                        End If
                    Else
                        cu.execQuery("delete from " & TblSrvDelete.Rows(aux)("TABLE_NAME").ToString)
                    End If
                End If
            Next

            For Each myTable As DataTable In ds.Tables
                Application.DoEvents()

                ' SRV$ tables hold export metadata and are never inserted. A table name shorter
                ' than four characters makes Substring throw, which ends in the outer rollback.
                If (myTable.TableName.Substring(0, 4) = "SRV$") Then
                    Continue For
                End If

                If (myTable.TableName.ToString = "TBL_TAGHISTORY") Then
                    ' File history rows are inserted only after the user agreed at the second
                    ' prompt.
                    If (Not ImportStatVarBool) Then
                        Continue For
                    End If
                End If

                Dim ds_insert As New DataSet
                Dim ins_query As String = ""

                'importo gli elementi di questa tabella
                If (myTable.Rows.Count <> 0) Then    'caso particolare dato dalla tabella SRV$DELETE che non ha constraint

                    'array contenente i nomi delle colonne di tipo diverso byte()
                    Dim alColumnsNoBin As New ArrayList
                    ' Columns are split by type: byte-array columns go to alColumnsBin by index.
                    ' All others go to alColumnsNoBin by name and to alColumnsIndexNoBin by index,
                    ' in the same order.
                    Dim alColumnsIndexNoBin As New ArrayList
                    Dim alColumnsBin As New ArrayList
                    Dim ColumnsCount As Integer
                    Dim data_column_type As Type

                    'array contenente i valori correnti della riga corrente
                    Dim alValues As New ArrayList
                    Dim s As String
                    Dim dataRow As Date

                    ' Used only for its type name, to recognise byte-array columns.
                    Dim bytes2 As Byte() = New Byte() {CByte(0), CByte(0)}
                    Dim endarr As Integer = 1

                    Dim currentRow As Integer
                    Dim bytesString As String

                    For ColumnsCount = 0 To myTable.Columns.Count - 1
                        data_column_type = myTable.Columns(ColumnsCount).DataType()

                        If myTable.Columns(ColumnsCount).DataType.name = bytes2.GetType.Name Then
                            alColumnsBin.Add(ColumnsCount)
                        Else
                            alColumnsNoBin.Add(myTable.Columns(ColumnsCount).ColumnName)
                            alColumnsIndexNoBin.Add(ColumnsCount)
                        End If
                    Next

                    ' These names serve twice: as the INSERT column list, and zipped by position
                    ' with alValues to build the WHERE clause of the blob UPDATE.
                    Dim ColumnsNames As String = String.Join(", ", CType(alColumnsNoBin.ToArray(GetType(String)), String()))

                    For currentRow = 0 To myTable.Rows.Count - 1
                        Application.DoEvents()

                        ' Rebuilt for each row. Position i always holds the literal for the column
                        ' at position i of alColumnsNoBin.
                        alValues.Clear()
                        For Each colNoBin As Integer In alColumnsIndexNoBin
                            s = myTable.Rows(currentRow)(colNoBin).ToString
                            ' Floating values are quoted with any comma turned into a dot, so a
                            ' cell printed as 3,5 under a comma-decimal culture becomes '3.5'.
                            If myTable.Columns(colNoBin).DataType.Name = GetType(Double).Name Then
                                s = "'" & myTable.Rows(currentRow)(colNoBin).ToString.Replace(",", ".") & "'"
                            ElseIf myTable.Columns(colNoBin).DataType.Name = GetType(Single).Name Then
                                s = "'" & myTable.Rows(currentRow)(colNoBin).ToString.Replace(",", ".") & "'"
                            ElseIf myTable.Columns(colNoBin).DataType.Name = GetType(Integer).Name Then
                                ' An Integer cell whose text is empty, as a DBNull cell gives, is
                                ' written as 0; any other value goes in unquoted.
                                If s.Length = 0 Then
                                    s = "0"
                                Else
                                    s = myTable.Rows(currentRow)(colNoBin).ToString
                                    s = s.Replace(",", ".")
                                End If
                            ElseIf myTable.Columns(colNoBin).DataType.Name = GetType(DateTime).Name Then
                                ' DBNull dates become the NULL keyword. Other dates are parsed
                                ' back with CDate and rewritten quoted as yyyy-MM-dd HH:mm:ss.
                                If IsDBNull(myTable.Rows(currentRow)(colNoBin)) Then
                                    s = "NULL"
                                Else
                                    dataRow = CDate(s)
                                    s = ("'" & dataRow.ToString("yyyy-MM-dd HH:mm:ss") & "'")
                                End If
                            Else
                                ' Every other column type, strings included, goes through
                                ' ConvertiSeData, which returns a quoted literal and rewrites
                                ' Informix-style timestamps.
                                s = ConvertiSeData(myTable.Rows(currentRow)(colNoBin).ToString)

                            End If
                            alValues.Add(s)
                        Next

                        Dim ValueNames As String = String.Join(", ", CType(alValues.ToArray(GetType(String)), String()))
                        ' Parameter names are compared in lower case. A Continue For here skips
                        ' both the INSERT and the blob update for that row.
                        If myTable.TableName = "TBL_PARAMETERS" Then
                            If LCase(myTable.Rows(currentRow)("PAR").ToString) = "iid" Then
                                ExportedId = myTable.Rows(currentRow)("VAL").ToString
                                ' The iid row is not inserted; its value is only remembered for
                                ' EXPORTEDID.
                                Continue For
                            ElseIf LCase(myTable.Rows(currentRow)("PAR").ToString) = "ihw" Or
                               LCase(myTable.Rows(currentRow)("PAR").ToString) = "dbversion" Or
                               LCase(myTable.Rows(currentRow)("PAR").ToString) = "rtlicense" Then
                                Continue For
                            Else

                                If LCase(myTable.Rows(currentRow)("PAR").ToString) = "dbecmd" Then
                                    ' The replacement lists two values, so it lines up with
                                    ' ColumnsNames only when the table's non-binary columns are
                                    ' PAR then VAL in that order.
                                    ValueNames = "'DBECMD', ''"
                                End If

                                'Rimpiazzare Windows\\Docs... con valore vuoto su RASPI

                                If LCase(myTable.Rows(currentRow)("PAR").ToString) = "mp3path" Then
                                    ' On Raspberry, an mp3path value that SeemsWindowsPath accepts
                                    ' is imported empty while its PAR name is kept.
                                    If Platforma = Platform.Raspberry Then
                                        If SeemsWindowsPath(myTable.Rows(currentRow)("VAL").ToString) = True Then
                                            ValueNames = "'" & myTable.Rows(currentRow)("PAR").ToString & "', ''"
                                        End If
                                    End If
                                End If

                            End If

                        End If

                        ' Only non-binary columns are inserted; binary columns are filled
                        ' afterwards by UPDATE on the row just inserted.
                        ins_query = "INSERT INTO " & myTable.TableName.ToString & " (" & ColumnsNames & ")" & " VALUES (" & ValueNames & ")"

                        Try

                            cu.execQuery(ins_query)

                        Catch ex As Exception
                            ' One failing row rolls back the whole import, and the failing
                            ' statement is shown with the error.
                            cu.rollbackTransaction()
                            WaitError("Exception in " & ins_query & vbCrLf & ex.Message)
                            Exit Sub
                        End Try

                        Dim valueBin As Byte()

                        'update con i blob
                        If alColumnsBin.Count > 0 Then
                            bytesString = ""

                            Try

                                Dim SqlList As New ArrayList
                                Dim valToAdd As String

                                ' Each pair reuses the exact literal from the INSERT. The UPDATE
                                ' therefore locates the new row by matching every non-binary
                                ' column of it.
                                For colIdx As Integer = 0 To alColumnsNoBin.Count - 1
                                    valToAdd = alColumnsNoBin(colIdx).ToString & "=" & alValues(colIdx).ToString
                                    SqlList.Add(valToAdd)
                                Next


                                For Each column As Integer In alColumnsBin

                                    Dim tempStream As New MemoryStream
                                    Dim myData As New DataSet

                                    ins_query = "update " & myTable.TableName.ToString & " set " & myTable.Columns(column).ColumnName & "=@bindata" & " where " & String.Join(" AND ", CType(SqlList.ToArray(GetType(String)), String()))

                                    ' When cu.IsDirectConnection is True, a Firebird command binds
                                    ' the cell to @bindata as Binary, whatever its value.
                                    ' Otherwise the ? placeholder goes through cu.execQueryVar,
                                    ' and DBNull cells are skipped entirely.
                                    If cu.IsDirectConnection = True Then
                                        Dim cmd As FirebirdSql.Data.FirebirdClient.FbCommand = cu.GetCommand()
                                        cmd.CommandType = CommandType.Text

                                        cmd.CommandText = ins_query

                                        cmd.Parameters.Add("@bindata", FirebirdSql.Data.FirebirdClient.FbDbType.Binary, Int32.Parse(tempStream.Length)).Value = myTable.Rows(currentRow)(column)
                                        cmd.ExecuteNonQuery()

                                    Else

                                        ins_query = "update " & myTable.TableName.ToString & " set " & myTable.Columns(column).ColumnName & "=? where " & String.Join(" AND ", CType(SqlList.ToArray(GetType(String)), String()))

                                        If Not IsDBNull(myTable.Rows(currentRow)(column)) Then
                                            valueBin = CType(myTable.Rows(currentRow)(column), Byte())
                                            cu.execQueryVar(ins_query, valueBin)
                                        End If

                                    End If

                                Next


                            Catch ex As Exception
                                ' A failure on any binary column rolls back the whole import, rows
                                ' already inserted included.
                                cu.rollbackTransaction()
                                WaitError("Exception importing binary data: " & ex.Message)

                                Exit Sub
                            End Try

                        End If

                    Next
                    ' *************************************************************************************

                End If

            Next

            ' Takes the last EXPORTEDAT value in SRV$INFO, or stays empty when there is none.
            Dim Exported_at As String = ""
            For i As Integer = 0 To ds.Tables("SRV$INFO").Rows.Count - 1
                If ds.Tables("SRV$INFO").Rows(i)("PAR").ToString = "EXPORTEDAT" Then
                    Exported_at = ds.Tables("SRV$INFO").Rows(i)("VAL").ToString
                End If
            Next

            ' A missing SRV$GEN table is reported as a version error and rolled back; only this
            ' branch can set ResultOK.
            If Not IsNothing(ds.Tables("SRV$GEN")) Then
                '05/05/2009, ex ora GENERATOR quindi 2012-02-15
                'Resettazione dei Generators generici, specifici, saranno gestiti
                'successivamente (16/03/04)
                For i As Integer = 0 To ds.Tables("SRV$GEN").Rows.Count - 1
                    ' SEQ_EVT is never reset from the file. SEQ_TAGHIST is reset only when the
                    ' file's history rows were inserted.
                    If ds.Tables("SRV$GEN").Rows(i)("PAR").ToString = "SEQ_EVT" Then
                        Continue For
                    End If

                    If (ds.Tables("SRV$GEN").Rows(i)("PAR").ToString = "SEQ_TAGHIST") Then
                        If (Not ImportStatVarBool) Then
                            Continue For
                        End If
                    End If

                    ' The generator name and value are spliced in exactly as they appear in the
                    ' file.
                    Dim strSetGen As String = "SET GENERATOR " & ds.Tables("SRV$GEN").Rows(i)("PAR").ToString & " TO " & ds.Tables("SRV$GEN").Rows(i)("VAL").ToString

                    cu.execQuery(strSetGen)

                Next

                ' Inserts only when absent: count(*) is 0 and HAVING lets one row through only
                ' when no EXPORTEDAT row exists. With one already present the count is 1 and
                ' nothing is inserted. Quotes in the value are doubled.
                Dim strInsertPar As String = "insert into Tbl_Parameters (PAR, VAL) " &
                            "select 'EXPORTEDAT', '" & Exported_at.Replace("'", "''") & "' from Tbl_Parameters " &
                            "Where PAR = 'EXPORTEDAT' " &
                            "HAVING count(*) = 0"

                cu.execQuery(strInsertPar)
                strInsertPar = "insert into Tbl_Parameters (PAR, VAL) " &
                            "select 'EXPORTEDID', '" & ExportedId.Replace("'", "''") & "' from Tbl_Parameters " &
                            "Where PAR = 'EXPORTEDID' " &
                            "HAVING count(*) = 0"

                cu.execQuery(strInsertPar)

                ' Local time, formatted yyyyMMddHHmmss, so 14:05:09 ends in 140509.
                strInsertPar = "insert into Tbl_Parameters (PAR, VAL) " &
                            "select 'IMPORTEDAT', '" & DateTime.Now.ToString("yyyyMMddHHmmss") & "' from Tbl_Parameters " &
                            "Where PAR = 'IMPORTEDAT' " &
                            "HAVING count(*) = 0"

                cu.execQuery(strInsertPar)

                Dim res As String = ""

                ' A non-empty result is only shown to the user; it does not stop the import or
                ' affect the commit.
                res = impostaIDCoperative()

                If res <> "" Then
                    MsgBox(res, MsgBoxStyle.OkOnly)
                End If

                ResultOK = True
            Else
                cu.rollbackTransaction()
                WaitError("DB version too old, import cannot continue")
                Exit Sub
            End If

        Catch ex As Exception
            ' Catches anything not handled above, such as missing tables or failed deletes, and
            ' rolls back.
            cu.rollbackTransaction()
            WaitError("Unknown error: " & ex.Message)
            Exit Sub
        End Try

        Try
            ' The commit runs only when the SRV$GEN branch finished. A failed commit is followed
            ' by a rollback and a message built from ex.Message.
            If ResultOK = True Then
                cu.commitTransaction()
            Else
                cu.rollbackTransaction()
            End If

        Catch ex As Exception
            cu.rollbackTransaction()
            WaitError(dd("ID_MSGMAF0006", {ex.Message}))
        End Try


    End Sub

    ''' <summary>
    ''' Stops unless CloseOthersForms returns True. Any answer other than Yes to the warning cancels
    ''' before ImportDBFromFile is called.
    ''' </summary>
    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click,
        OpenToolStripButton.Click
        If Not CloseOthersForms() Then Exit Sub

        Dim myString As String = ""
        Dim OpenFileDialog As New OpenFileDialog()

        OpenFileDialog.Filter = "File Galtero (*.idm)|*.idm|All files|*.*"


        If OpenFileDialog.ShowDialog(Me) = DialogResult.OK Then
            If MsgBox(dd("ID_MSGMAF0004"), MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) <>
                    MsgBoxResult.Yes Then
                Exit Sub
            End If

            Try
                ImportDBFromFile(OpenFileDialog.FileName)
                ' Runs as soon as ImportDBFromFile returns. The Catch covers only exceptions
                ' thrown while starting the import and setting the title.
                ImpostaTitoloForm()
            Catch ex As Exception
                MsgBox(dd("ID_MSGMAF0006", {ex.Message}), MsgBoxStyle.Critical)
            End Try
        End If
    End Sub



    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim SaveFileDialog As New SaveFileDialog()

        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        SaveFileDialog.Filter = "File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*"

        If SaveFileDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim FileName As String = SaveFileDialog.FileName
        End If

    End Sub
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles ExitToolStripMenuItem.Click

        Me.Close()
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CutToolStripMenuItem.Click

    End Sub
    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CopyToolStripMenuItem.Click

    End Sub
    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PasteToolStripMenuItem.Click

    End Sub
    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ToolBarToolStripMenuItem.Click
        ' The toolbar's visibility follows the menu item's checked state.
        Me.ToolStrip.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub
    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles StatusBarToolStripMenuItem.Click
        ' The status bar's visibility follows the menu item's checked state.
        Me.StatusStrip.Visible = Me.StatusBarToolStripMenuItem.Checked
    End Sub
    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CascadeToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles TileHorizontalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ArrangeIconsToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles CloseAllToolStripMenuItem.Click
        ' Close all child forms of the parent.
        Dim ChildForm As System.Windows.Forms.Form
        ' Asks each MDI child to close.
        For Each ChildForm In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub
    ''' <summary>
    ''' Only one Punti child exists at a time. If one is found by name, it is restored and brought
    ''' to front instead of opening another; otherwise a new one opens at the top-left of the MDI
    ''' area.
    ''' </summary>
    Private Sub PuntiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PuntiToolStripMenuItem.Click

        Try

            If Not CloseOthersForms() Then Exit Sub

            Dim frm As Form
            For Each frm In Me.MdiChildren
                If (frm.Name = "Punti") Then
                    frm.WindowState = FormWindowState.Normal
                    frm.BringToFront()
                    Exit Sub
                End If
            Next

            Dim contentForm As New Punti()

            contentForm.MdiParent = Me

            contentForm.Location = New Point(0, 0)
            contentForm.Show()

            ' Changing Height by one and back leaves the size as it was while raising the form's
            ' resize events.
            Me.Height += CType(1, Integer)
            Me.Height -= CType(1, Integer)

            Application.DoEvents()

        Catch exc As Exception

            ' On error, other forms are closed and the control box and menu are re-enabled before
            ' the message is shown.
            CloseOthersForms()
            Me.ControlBox = True
            Me.MenuStrip.Enabled = True

            MsgBox(exc.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Enables the connect item only when b is True and the item has at least one drop-down entry.
    ''' </summary>
    Private Sub SetEnableMyGalteRoMenu2011(ByVal b As Boolean)

        If b Then
            If MyGalteRoConnettiMenuItem.DropDownItems.Count > 0 Then
                MyGalteRoConnettiMenuItem.Enabled = True
            Else
                MyGalteRoConnettiMenuItem.Enabled = False
            End If
        Else
            MyGalteRoConnettiMenuItem.Enabled = False
        End If
    End Sub

    Private Sub SetEnableMyGalteRoMenu(ByVal b As Boolean)

        If b Then
            MyGalteRoConnettiMenuItem.Enabled = True
        Else
            MyGalteRoConnettiMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' False sets the disconnected state and True sets the connected state. In the True branch,
    ''' items such as Azioni, the ECHOBUS configurator and the script and users entries are only
    ''' switched on or off when their condition holds. Otherwise they keep whatever state they
    ''' already had.
    ''' </summary>
    Private Sub AbilitaMenu(ByVal Abilita As Boolean)
        Dim i As Integer
        Dim DBHost As String
        Dim res As Object

        Select Case Abilita

            Case False

                'Dispositivi - Segnali - Stanze - Mappe - Preferiti - Aiuto
                For i = 1 To MenuStrip.Items.Count - 2
                    MenuStrip.Items(i).Enabled = False
                Next

                NewToolStripMenuItem.Enabled = False
                OpenToolStripMenuItem.Enabled = False
                SaveToolStripMenuItem.Enabled = False

                ImpostazioniToolStripMenuItem.Enabled = True
                DisconnettiToolStripMenuItem.Enabled = False
                GalteroMapToolStripMenuItem.Enabled = False

                AzioniToolStripMenuItem.Visible = False
                AzioniToolStripMenuItem.Enabled = False

                OptionToolConfECHOBUSToolStripMenuItem.Enabled = False
                OptionToolConfECHOBUSToolStripMenuItem.Visible = False

                sbConnect.Enabled = True
                sbDisconnect.Enabled = False
                sbDrivers.Enabled = False
                sbDevices.Enabled = False
                sbTags.Enabled = False
                sbRooms.Enabled = False
                sbMaps.Enabled = False
                sbParameters.Enabled = False
                InformazioniLicenzaToolStripMenuItem.Enabled = False
                SetEnableMyGalteRoMenu(True)

            Case True

                Try
                    For i = 0 To MenuStrip.Items.Count - 1
                        MenuStrip.Items(i).Enabled = True
                    Next

                    NewToolStripMenuItem.Enabled = True
                    OpenToolStripMenuItem.Enabled = True
                    SaveToolStripMenuItem.Enabled = True

                    ImpostazioniToolStripMenuItem.Enabled = False
                    DisconnettiToolStripMenuItem.Enabled = True

                    ' Azioni appears only when the ActionLog setting converts to 1.
                    If CDbl(My.Settings.ActionLog) = 1 Then
                        AzioniToolStripMenuItem.Enabled = True
                        AzioniToolStripMenuItem.Visible = True
                    End If

                    ' %ProgramFiles% in the configured path is replaced before checking that the
                    ' file exists.
                    res = My.Settings.EchoBusConfigurator.Replace("%ProgramFiles%", My.Computer.FileSystem.SpecialDirectories.ProgramFiles)

                    If File.Exists(res) Then
                        OptionToolConfECHOBUSToolStripMenuItem.Enabled = True
                        OptionToolConfECHOBUSToolStripMenuItem.Visible = True
                    End If

                    sbConnect.Enabled = False
                    sbDisconnect.Enabled = True
                    sbDrivers.Enabled = True
                    sbDevices.Enabled = True
                    sbTags.Enabled = True
                    sbRooms.Enabled = True
                    sbMaps.Enabled = True
                    sbParameters.Enabled = True
                    InformazioniLicenzaToolStripMenuItem.Enabled = True

                    DBHost = My.Settings.DBHost

                    ' A blank DBHost disables Options and ViewInBrowser.
                    If (DBHost.Trim = "") Then
                        DBHost = "OFFLINE"
                        OptionsToolStripMenuItem.Enabled = False
                        ViewInBrowserToolStripMenuItem.Enabled = False
                    Else
                        OptionsToolStripMenuItem.Enabled = True
                        ViewInBrowserToolStripMenuItem.Enabled = True
                    End If

                    SetEnableMyGalteRoMenu(False)

                    '02/07/2010
                    If LicUseScript = 0 Then
                        ScriptEditorToolStripMenuItem.Enabled = False
                        VariabiliInterneToolStripMenuItem.Enabled = False
                    End If

                    If LicUseUsers = 0 Then
                        ToolStripMenuUsers.Visible = False
                        ToolStripMenuUsers.Enabled = False
                    End If

                Catch ex As Exception

                End Try

        End Select
    End Sub


End Class
