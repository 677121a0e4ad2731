' Handles the main window's menu and sidebar commands: switching the interface language, opening
' or re-focusing MDI child editors, launching wizards and import dialogs, starting an external
' configurator, and exporting or importing the tag table as a semicolon-separated text file. Most
' child-window handlers follow one pattern: ask CloseOthersForms for permission, look for an
' existing child by Name and maximize it, otherwise create and show a new one, and on an exception
' call CloseOthersForms again and re-enable ControlBox and MenuStrip. The sidebar buttons forward
' to the menu handlers. DumpTagsToCSV writes the layout that LoadTagsFromCSV reads back inside one
' database transaction through cu.
Imports System.IO
Imports System.Globalization

Imports System.Reflection.Assembly
Imports System.Resources.ResourceManager


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub PortogheseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortogheseToolStripMenuItem.Click
        ' Choosing the language that is already active does nothing, so the form is not translated
        ' again.
        If CodiceLingua = 6 Then Exit Sub

        ' The language can only change while no MDI child is open; otherwise the user gets the
        ' ID_MSGMAF0088 message and CodiceLingua stays as it was.
        If MdiChildren.GetLength(0) > 0 Then
            MsgBox(dd("ID_MSGMAF0088"), MsgBoxStyle.Information)
        Else
            CodiceLingua = 6
            ' The code is set before TraduciForm runs, and the check marks are then cleared and
            ' only the clicked item is checked, through a late-bound access on sender.
            TraduciForm()
            Uncheck_Menu()
            sender.checked = True
        End If

    End Sub
    ''' <summary>
    ''' Clears every language check mark so the caller can then check exactly one item.
    ''' </summary>
    Private Sub Uncheck_Menu()
        ItalianoToolStripMenuItem.Checked = False
        EnglishToolStripMenuItem.Checked = False
        SpagnoloToolStripMenuItem.Checked = False
        FranceseToolStripMenuItem.Checked = False
        RumenoToolStripMenuItem.Checked = False
        PortogheseToolStripMenuItem.Checked = False
    End Sub

    ''' <summary>
    ''' Compares names without regard to case, so "punti" matches a child named "Punti". It returns
    ''' True on the first match; with no match, or if enumerating MdiChildren throws, the result is
    ''' False.
    ''' </summary>
    Private Function FormAperta(ByVal nomeform As String) As Boolean

        Dim frm As Form
        Try
            For Each frm In Me.MdiChildren
                If frm.Name.ToUpper = nomeform.ToUpper Then
                    Return True
                End If

            Next
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub MapEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapEditorToolStripMenuItem.Click
        ' When CloseOthersForms returns False, nothing is opened or focused.
        If CloseOthersForms() = False Then
            Exit Sub
        End If
        Dim child As Form
        Dim Found As Boolean = False
        ' An editor that is already open is reused: it is moved to the corner, maximized and
        ' brought to the front instead of a second instance being created.
        For Each child In Me.MdiChildren
            If child.Name = "frmMapEditor" Then
                Found = True
                child.Location = New Point(0, 0)
                child.WindowState = FormWindowState.Maximized
                child.BringToFront()
                Exit For
            End If
        Next
        If Found = False Then
            Try
                ' The parent's ControlBox and menu are disabled while the editor is built, and
                ' both paths below turn them back on.
                ControlBox = False
                MenuStrip.Enabled = False
                Dim child1 As New frmMapEditor

                child1.MdiParent = Me

                child1.Show()
                child1.MinimizeBox = False
                child1.MaximizeBox = False
                ' These sizes are applied after Show. The picture box is kept 10 pixels smaller
                ' than pnlMappa in each direction, so an 800x600 panel gives a 790x590 picture.
                child1.SplitContainer1.SplitterDistance = 260
                child1.PictureBox1.Width = child1.pnlMappa.Width - 10
                child1.PictureBox1.Height = child1.pnlMappa.Height - 10
                ' CaricaControlliMappa runs last, after the splitter and picture sizes are set.
                child1.CaricaControlliMappa()
                ControlBox = True
                MenuStrip.Enabled = True
            Catch ex As Exception
                ' On failure CloseOthersForms is called again, the controls are re-enabled and the
                ' exception text is shown; nothing is rethrown.
                CloseOthersForms()
                ControlBox = True
                MenuStrip.Enabled = True
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If

    End Sub

    Private Sub MyGalteRoConnettiMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyGalteRoConnettiMenuItem.Click
        Try
            Dim frm As New MyGalteRoList()
            frm.Text = "Available items"
            ' The connection starts only when the list dialog closes with OK.
            Dim res As DialogResult = frm.ShowDialog()

            If res = Windows.Forms.DialogResult.OK Then
                ' The worker is reset before WorkerConnettiEx is attached to DoWork, and the Uri
                ' and Host picked in the dialog travel to WaitStart as an object array, in that
                ' order.
                WorkerReset()
                AddHandler BackWorker.DoWork, AddressOf WorkerConnettiEx
                WaitStart(dd("ID_MSGMAF0095", frm.Host), "", True, New Object() {frm.Uri, frm.Host})
            End If
        Catch ex As Exception
            CloseOthersForms()
            ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub
    Private Sub AzioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AzioniToolStripMenuItem.Click
    End Sub


    Private Sub AzioniToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AzioniToolStripMenuItem1.Click
        Try
            ' Same open-or-focus pattern as the map editor, for the form named "NotificheAzioni",
            ' but without disabling the menu during creation.
            If CloseOthersForms() = False Then
                Exit Sub
            End If
            Dim child As Form
            Dim Found As Boolean = False
            For Each child In Me.MdiChildren
                If child.Name = "NotificheAzioni" Then
                    Found = True
                    child.Location = New Point(0, 0)
                    child.WindowState = FormWindowState.Maximized
                    child.BringToFront()
                    Exit For
                End If
            Next
            If Found = False Then
                Dim child1 As New NotificheAzioni
                child1.MdiParent = Me


                child1.Show()

            End If
        Catch ex As Exception
            CloseOthersForms()
            ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    Private Sub DestinatariSMSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DestinatariSMSToolStripMenuItem.Click
        Try
            If CloseOthersForms() = False Then
                Exit Sub
            End If
            Dim child As Form
            Dim Found As Boolean = False
            For Each child In Me.MdiChildren
                If child.Name = "NotificheDestinatari" Then
                    Found = True
                    child.Location = New Point(0, 0)
                    child.WindowState = FormWindowState.Maximized
                    child.BringToFront()
                    Exit For
                End If
            Next
            If Found = False Then
                ' The recipients form is created with an empty string argument.
                Dim child1 As New NotificheDestinatari("")
                child1.MdiParent = Me
                child1.Show()
                ' Growing the parent by one pixel and shrinking it back triggers two resize
                ' passes. DoEvents then lets the pending window messages run before the handler
                ' returns.
                Me.Height = Me.Height + 1
                Me.Height = Me.Height - 1
                Application.DoEvents()
            End If
        Catch ex As Exception
            CloseOthersForms()
            ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub RegoleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegoleToolStripMenuItem.Click
        Try
            If CloseOthersForms() = False Then
                Exit Sub
            End If
            Dim child As Form
            Dim Found As Boolean = False
            For Each child In Me.MdiChildren
                If child.Name = "NotificheRegole" Then
                    Found = True
                    child.Location = New Point(0, 0)
                    child.WindowState = FormWindowState.Maximized
                    child.BringToFront()
                    Exit For
                End If
            Next
            If Found = False Then
                Dim child1 As New NotificheRegole
                child1.MdiParent = Me
                child1.Show()
                ' Same one-pixel resize and DoEvents sequence as for the recipients form.
                Me.Height = Me.Height + 1
                Me.Height = Me.Height - 1
                Application.DoEvents()
            End If
        Catch ex As Exception
            CloseOthersForms()
            ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub ParametriToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametriToolStripMenuItem1.Click
        Try
            If CloseOthersForms() = False Then
                Exit Sub
            End If
            Dim child As Form
            Dim Found As Boolean = False
            For Each child In Me.MdiChildren
                If child.Name = "NotificheParametri" Then
                    Found = True
                    child.Location = New Point(0, 0)
                    child.WindowState = FormWindowState.Maximized
                    child.BringToFront()
                    Exit For
                End If
            Next
            If Found = False Then
                Dim child1 As New NotificheParametri
                child1.MdiParent = Me
                child1.Show()
            End If
        Catch ex As Exception
            CloseOthersForms()
            ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub


    Private Sub OptionToolConfECHOBUSToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionToolConfECHOBUSToolStripMenuItem.Click


        ' The %ProgramFiles% token in the configured path is replaced with the real Program Files
        ' folder.
        Dim path = My.Settings.EchoBusConfigurator.Replace("%ProgramFiles%", _
            My.Computer.FileSystem.SpecialDirectories.ProgramFiles)


        ' If the executable does not exist, the click does nothing and no message is shown.
        If IO.File.Exists(path) Then

            Dim proc As New Process
            ' The working directory is set to the executable's own folder, so relative paths in
            ' that program resolve there.
            proc.StartInfo.WorkingDirectory = IO.Path.GetDirectoryName(path)
            proc.StartInfo.FileName = path
            proc.Start()

        End If
    End Sub

    Private Sub VelbusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub StartInimWizard()
        ' Opens the wizard modally through the My.Forms default instance.
        My.Forms.wiInim.ShowDialog()
    End Sub


    Private Sub StartVelbusWizard()
        ' Opens the Velbus wizard modally through the My.Forms default instance.
        My.Forms.wiVelbus.ShowDialog()

    End Sub


    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region "Sidebar Click"
    ''' <summary>
    ''' The sidebar buttons reuse the menu handlers, passing their own sender and event args along,
    ''' so both entry points behave the same.
    ''' </summary>
    Private Sub sbDrivers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbDrivers.Click
        DriverToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub sbConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbConnect.Click
        ' Connetti is called with an empty string.
        Connetti("")

    End Sub

    Private Sub sbDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbDisconnect.Click
        Disconnetti()
    End Sub

    Private Sub sbDevices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbDevices.Click
        PLCToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub sbTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbTags.Click

        PuntiToolStripMenuItem_Click(sender, e)

    End Sub

    Private Sub sbRooms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbRooms.Click

        AmbientiToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub sbMaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbMaps.Click
        MapEditorToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub sbParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbParameters.Click

        ParametriToolStripMenuItem_Click(sender, e)

    End Sub


#End Region


    Private Sub InimToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InimToolStripMenuItem.Click
        Try
            ' The wizard starts only if CloseOthersForms allows it; any exception from the wizard
            ' gets the same recovery as the child-form handlers.
            If CloseOthersForms() = False Then
                Exit Sub
            End If
            StartInimWizard()

        Catch ex As Exception
            CloseOthersForms()
            ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub





    Private Sub InformazioniLicenzaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InformazioniLicenzaToolStripMenuItem.Click
        Dim d As New InfoLic()
        d.ShowDialog()
    End Sub

    Private Sub SimpleHomeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleHomeToolStripMenuItem.Click
        ' The import is refused while a child named "punti" (in any case) is open, and
        ' ID_MSGMAF0091 is shown instead.
        If FormAperta("punti") = False Then
            Dim f As New ImportComelit()

            f.ShowDialog()
        Else
            MsgBox(dd("ID_MSGMAF0091"), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub TelldusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TelldusToolStripMenuItem.Click
        If FormAperta("FrmTellDusWizard") = False Then
            Dim f As New FrmTellDusWizard()
            f.ShowDialog()
        Else
            MsgBox(dd("ID_MSGMAF0091"), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub THEBusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles THEBusToolStripMenuItem.Click

        ' Unlike the other import dialogs, this one first asks CloseOthersForms, and only then
        ' checks whether a WDBImport child is already open.
        If CloseOthersForms() = False Then
            Exit Sub
        End If
        If FormAperta("WDBImport") = False Then
            Try
                Dim wdb As New WDBImport
                wdb.ShowDialog()
            Catch ex As Exception
                MsgBox("Error loading form: " & ex.Message, MsgBoxStyle.Critical)
            End Try
        Else
            MsgBox(dd("ID_MSGMAF0091"), MsgBoxStyle.OkOnly)
        End If

    End Sub


#Region "Dump tags to CSV "


    ''' <summary>
    ''' Each device block is written to fn with its own header. The first query pairs each device
    ''' that owns tags with its driver; the second query, on every non-DEVICEINT tag, supplies the
    ''' column list and types for the header lines. Query failures happen before the Try and reach
    ''' the caller.
    ''' </summary>
    Public Sub DumpTagsToCSV(ByVal fn As String)

        Dim strSQL As String = "select DISTINCT t.ID_DEVICE, drv.ID, drv.PROCESSNAME from TBL_DRIVERDESC drv, TBL_DEVICES dev, TBL_TAGS t" _
            & " WHERE drv.ID = dev.DRIVERID AND dev.ID = t.ID_DEVICE "


        Dim DriversTable As New DataSet
        cu.readQuery(strSQL, DriversTable)

        strSQL = "select * FROM TBL_TAGS WHERE ID_DEVICE != 'DEVICEINT' ORDER BY ID_DEVICE"
        Dim dsTable As New DataSet
        cu.readQuery(strSQL, dsTable)
        Dim sep = ";"
        ' hdrsep grows into "#" followed by the column names joined with ";", for example
        ' "#ID;ID_DEVICE;NAME". It is repeated before every device block, and the loader skips it
        ' because it starts with "#".
        Dim hdrsep = "#"
        Dim infile As StreamWriter = Nothing

        Try

            infile = New StreamWriter(fn)

            Dim rowsep = ""
            Dim st As New System.Text.StringBuilder
            ' The first line carries the signature and version that LoadTagsFromCSV checks
            ' character by character.
            st.Append("#").Append(DUMPSIG).Append(" - ").Append(DUMPVER).Append(ControlChars.CrLf)
            st.Append("#Exported at ").Append(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")).Append(ControlChars.CrLf)
            st.Append("#COL:")


            For Each col As DataColumn In dsTable.Tables(0).Columns
                st.Append(rowsep).Append(col.ColumnName)
                hdrsep &= rowsep & col.ColumnName
                rowsep = sep
            Next

            infile.WriteLine(st.ToString)

            st = New System.Text.StringBuilder
            st.Append("#COLT:")
            rowsep = ""

            For Each col As DataColumn In dsTable.Tables(0).Columns
                Dim colt As String = ""
                ' Double, Int32 and Single columns are marked "i" and String columns "c". Any
                ' other type gets an empty marker, and the loader will then require its values to
                ' parse as numbers.
                If col.DataType.Name = GetType(Double).Name Or col.DataType.Name = GetType(Int32).Name Then
                    colt = "i"
                ElseIf col.DataType.Name = GetType(Single).Name Then
                    colt = "i"
                ElseIf col.DataType.Name = GetType(String).Name Then
                    colt = "c"
                End If
                st.Append(rowsep).Append(colt)
                rowsep = sep
            Next
            infile.WriteLine(st.ToString)

            For Each row As DataRow In DriversTable.Tables(0).Rows
                Dim thisdrv As String = row("ID_DEVICE")


                st = New System.Text.StringBuilder
                ' The device and driver line is only informative; the loader ignores it like every
                ' other line that starts with "#".
                st.Append("#DEV: device").Append(thisdrv).Append(", driver ").Append(row("ID")).Append(" ").Append(row("PROCESSNAME"))
                infile.WriteLine(st.ToString)


                infile.WriteLine(hdrsep)

                ' Single quotes in the device id are doubled before it goes into the SQL literal.
                strSQL = "select * FROM TBL_TAGS WHERE ID_DEVICE = '" & Replace(thisdrv, "'", "''") & "'"

                ' Clear removes the previous device's rows but keeps the columns, so the same
                ' DataSet is refilled for each device.
                dsTable.Clear()
                cu.readQuery(strSQL, dsTable)

                For Each dataRow As DataRow In dsTable.Tables(0).Rows
                    rowsep = ""
                    st = New System.Text.StringBuilder
                    For Each col As DataColumn In dsTable.Tables(0).Columns
                        Dim val = dataRow(col.ColumnName)
                        If col.DataType.Name = GetType(Double).Name Or col.DataType.Name = GetType(Int32).Name _
                        Or col.DataType.Name = GetType(Single).Name Then
                            ' Numbers are written with the current culture, so a decimal comma is
                            ' changed to a dot to match the invariant parse in the loader: 3,5 is
                            ' written as 3.5.
                            st.Append(rowsep).Append(val.ToString().Replace(",", "."))
                        Else
                            st.Append(rowsep).Append(val.ToString())
                        End If

                        rowsep = sep
                    Next
                    infile.WriteLine(st.ToString)
                Next


            Next


            MsgBox("End dumping tags", MsgBoxStyle.Information)
        Finally
            If infile IsNot Nothing Then
                infile.Close()
            End If
        End Try


    End Sub


#End Region

#Region "Load tags from CSV"
    ''' <summary>
    ''' Every row is written inside a single transaction opened here: each early exit rolls back,
    ''' the end of the loop commits, and any exception rolls back in Catch. If one UPDATE OR INSERT
    ''' fails, nothing from the file is kept.
    ''' </summary>
    Public Sub LoadTagsFromCSV(ByVal fn As String)
        Dim strInsert As String = ""
        Dim idxDevice As Integer = -1
        Dim nAddOK As Integer = 0
        Dim nAddIgnored As Integer = 0
        Dim lineIdx = 0

        Dim alldevList As New ArrayList
        Dim ignoredDevices As New Hashtable
        Try

            cu.BeginTransaction()


            ' Existing device ids are loaded so that rows for unknown devices can be skipped and
            ' counted instead of inserted.
            Dim csvtxt As String = "select DISTINCT dev.ID FROM TBL_DEVICES dev"

            Dim dsTags As New DataSet
            cu.readQuery(csvtxt, dsTags)
            For Each row As DataRow In dsTags.Tables(0).Rows
                alldevList.Add(row("ID"))
            Next

            Dim dsTagColumns As New DataSet
            ' A query that can match no row returns only the table's columns, which is all this
            ' needs for checking the file's column names.
            cu.readQuery("select * FROM TBL_TAGS WHERE 1=0", dsTagColumns)
            Dim tagColumns As New ArrayList
            For Each col As DataColumn In dsTagColumns.Tables(0).Columns
                tagColumns.Add(col.ColumnName)
            Next



            Dim lineafile = IO.File.ReadAllLines(fn)
            Dim strColInfo As String = ""
            Dim headerType() As String = {}
            Dim NColumn As Integer = 0
            For Each line As String In lineafile
                lineIdx += 1
                ' Only the first line is checked for the signature; the header lines after it may
                ' come in any order, but data rows need #COL and #COLT to come first.
                If lineIdx = 1 Then
                    'check for signature
                    If Not line.StartsWith("#GALTERO TAG DUMP") Then
                        MsgBox("File format not recognized", MsgBoxStyle.Critical)
                        cu.RollbackTransaction()
                        Exit Sub
                    End If
                    Dim ver As String
                    ' The signature line is "#" + DUMPSIG + " - " + DUMPVER, so the version starts
                    ' at 1 + 13 + 3 = 17 = 4 + DUMPSIG.Length. For "#GALTERO TAG DUMP - VER 1.1",
                    ' Substring(17, 7) is "VER 1.1". A shorter first line throws and ends in the
                    ' rollback in Catch.
                    ver = line.Substring(4 + DUMPSIG.Length, DUMPVER.Length)
                    If ver <> DUMPVER Then
                        MsgBox("Dump version not valid", MsgBoxStyle.Critical)
                        cu.RollbackTransaction()
                        Exit Sub
                    End If
                    Continue For
                End If

                If line.StartsWith("#COL:") Then
                    ' A column name missing from TBL_TAGS aborts the whole load and rolls back.
                    For Each clm As String In line.Substring(5).Split(";")
                        If Not tagColumns.Contains(clm) Then
                            MsgBox("File format not recognized, unknown column " & clm, MsgBoxStyle.Critical)
                            cu.RollbackTransaction()
                            Exit Sub
                        End If
                    Next
                    ' The file's ";" list becomes the comma list for the INSERT column clause, in
                    ' file order, so the values must come in that same order.
                    strColInfo = line.Substring(5).Replace(";", ",")
                    NColumn = strColInfo.Split(";").Length

                    Dim iCol As Integer = 0
                    ' idxDevice records which field holds ID_DEVICE. If the #COL line has no
                    ' ID_DEVICE, it stays -1 and the first data row raises an index error that
                    ' ends in the rollback in Catch.
                    For Each clm As String In line.Substring(5).Split(";")
                        If clm = "ID_DEVICE" Then
                            idxDevice = iCol
                            Exit For
                        End If
                        iCol += 1
                    Next
                    Continue For
                End If
                If line.StartsWith("#COLT:") Then
                    headerType = line.Substring(6).Split(";")
                    Continue For
                End If
                If line.StartsWith("#") Then
                    Continue For
                End If

                ' A data row that appears before both #COL and #COLT stops the load and rolls
                ' back.
                If strColInfo = "" Then
                    MsgBox("File format not recognized, col info missing", MsgBoxStyle.Critical)
                    cu.RollbackTransaction()
                    Exit Sub
                End If
                If headerType.Length = 0 Then
                    MsgBox("File format not recognized, col info missing", MsgBoxStyle.Critical)
                    cu.RollbackTransaction()
                    Exit Sub
                End If

                Dim vals() As String = line.Split(";")
                ' A row with more fields than types is reported and skipped, and the loop
                ' continues. A shorter row is padded at the end by ReDim Preserve.
                If vals.Length > headerType.Length Then
                    MsgBox("Row format not recognized at line " & lineIdx, MsgBoxStyle.Critical)
                    Continue For
                End If
                ReDim Preserve vals(headerType.Length - 1)

                ' Rows for a device missing from TBL_DEVICES are not inserted; the Hashtable
                ' counts them per device id for the final message.
                If alldevList.Contains(vals(idxDevice)) = False Then
                    ignoredDevices(vals(idxDevice)) += 1
                    Continue For
                End If
                Dim iPrg As Integer = 0
                Dim rowValid As Boolean = True
                Dim numVal As Double
                'Se già esiste aggiorno
                For iPrg = 0 To headerType.Length - 1
                    ' Text fields are quoted with inner quotes doubled, so O'Neil becomes
                    ' 'O''Neil'. An empty "i" field becomes 0. Every other field must parse as an
                    ' invariant number: "3.5" passes, while "3,5" fails and the whole row is
                    ' skipped.
                    If headerType(iPrg) = "c" Then
                        vals(iPrg) = "'" & Replace(vals(iPrg), "'", "''") & "'"
                    ElseIf headerType(iPrg) = "i" AndAlso vals(iPrg).Length = 0 Then
                        vals(iPrg) = 0
                    ElseIf Not Double.TryParse(vals(iPrg), NumberStyles.Float, CultureInfo.InvariantCulture, numVal) Then
                        rowValid = False
                        Exit For
                    End If
                Next
                If Not rowValid Then
                    MsgBox("Row format not recognized at line " & lineIdx, MsgBoxStyle.Critical)
                    Continue For
                End If
                ' UPDATE OR INSERT updates the row with the same primary key or adds a new one, so
                ' loading the same dump twice does not duplicate tags.
                strInsert = "UPDATE OR INSERT INTO TBL_TAGS (" & strColInfo & ") VALUES (" & String.Join(",", vals) & ")"
                cu.execQuery(strInsert)
                nAddOK += 1
            Next

            cu.CommitTransaction()

            ' lineIdx counts every line read, header lines included, and it is the total shown
            ' next to nAddOK.
            If ignoredDevices.Count > 0 Then
                Dim dev = New ArrayList(ignoredDevices.Keys)
                Dim ss = String.Format("Imported {0} of {1} tags, devices [{2}] not defined", nAddOK, lineIdx, String.Join(",", TryCast(dev.ToArray(GetType(String)), String())))

                MsgBox(ss, MsgBoxStyle.Exclamation)
            Else
                MsgBox("End loading tags", MsgBoxStyle.Information)
            End If


        Catch ex As Exception

            ' The rollback comes after the message, so the transaction stays open until the user
            ' closes the box.
            MsgBox("Error loading tags: " & ex.Message, MsgBoxStyle.Critical)

            cu.RollbackTransaction()
        End Try
    End Sub
#End Region


    Private Sub DumpTagsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DumpTagsToolStripMenuItem.Click

        Dim strxml As String = ""


        ' The user picks the target file, and a cancelled dialog writes nothing.
        Dim saveFileDialog1 As New SaveFileDialog()

        saveFileDialog1.Filter = "File csv (*.csv)|*.csv|All files|*.*"

        Dim res = saveFileDialog1.ShowDialog(Me)
        If res = System.Windows.Forms.DialogResult.OK Then
            Try
                ' Exceptions from the queries, the file writing or the closing of the writer all
                ' end up in this message box.
                DumpTagsToCSV(saveFileDialog1.FileName)
            Catch ex As Exception
                MsgBox("Error dumping tags: " & ex.Message, MsgBoxStyle.Critical)
            End Try

        End If


    End Sub

End Class
