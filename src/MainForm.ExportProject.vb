' Main MDI window menu logic: it opens child windows, connects and disconnects, restarts a backend
' service, switches the interface language and exports the configured tables to a backup file.
' Most menu actions first call CloseOthersForms and stop if any child refuses to close, so only
' one child form is open at a time. An export runs in this order: SaveToolStripMenuItem_Click asks
' for an .idm path, SaveDBToXML queues WorkerSaveDBToXML on BackWorker, and the worker fills one
' DataSet with the data tables plus the SRV$DELETE, SRV$INFO and SRV$GEN tables before writing it
' in a single call. RemoteConnection is shared state: the export and the service restart take
' different branches depending on whether it is empty, and Disconnetti clears it. A language
' change is refused while any child form is open.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Sockets
Imports FarPoint.Win.Spread
Imports FirebirdSql.Data.FirebirdClient
Imports System.Threading
Imports System.Management

Imports System.Xml

Imports ZenleLin.ModDebug

Imports System.Web.HttpUtility
Imports System.Web.Script.Serialization

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disconnetti resets this to False together with DBEstarted, RemoteConnection and cu.
    ''' </summary>
    Private IsConnected As Boolean = False
    Private stile As New Stile
    Private NomeProgetto As String = ""
    ''' <summary>
    ''' The oldest label comes first and the current DUMPVER is appended after it, so the last
    ''' element is always the current export format version.
    ''' </summary>
    Public DUMPVERHIST As String() = {"VER 1.0", DUMPVER}

    ''' <summary>
    ''' Returns the ProjectName value from Tbl_Parameters, or the dd entry ID_MSGMAF0033 when no
    ''' such row exists, in which case that text is also inserted so later calls find it. When
    ''' duplicate rows exist, only the first row's VAL is used.
    ''' </summary>
    Private Function CaricaNomeProgetto() As String
        Dim sqlstr As String
        Dim ds As DataSet

        sqlstr = "select VAL from Tbl_Parameters " & _
                 "where PAR = '" & "ProjectName" & "'"

        ds = New DataSet()
        cu.readQuery(sqlstr, ds)
        With ds.Tables(0)
            If .Rows.Count <= 0 Then
                ' Apostrophes are doubled so the text stays inside one SQL string literal, e.g.
                ' l'area becomes 'l''area'.
                cu.execQuery("INSERT INTO Tbl_Parameters (PAR, VAL) " & _
                             "VALUES ( 'ProjectName' , '" & Replace(dd("ID_MSGMAF0033"), "'", "''") & "' ) ")
                Return dd("ID_MSGMAF0033")
            End If
            Return .Rows(0).Item("VAL").ToString()
        End With

    End Function

    ''' <summary>
    ''' Calls Close on each MDI child. A child whose closing is cancelled stays in MdiChildren, so
    ''' the result is False and callers abort. When no children were open, the result is True.
    ''' </summary>
    Private Function CloseOthersForms() As Boolean
        Dim child As Form
        For Each child In Me.MdiChildren
            child.Close()
        Next
        If Me.MdiChildren.Length > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

#Region "Menu Schermata Principale"
    ' MdiChildren(0), MdiChildren(1)...
    Private Sub DriverToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DriverToolStripMenuItem.Click
        Dim wnd As Drivers
        Dim trovato As Boolean
        Dim child As Form

        Try
            If Not CloseOthersForms() Then Exit Sub

            trovato = False

            For Each child In Me.MdiChildren
                If child.Name = "Drivers" Then
                    trovato = True
                    With child
                        .WindowState = FormWindowState.Normal
                        .BringToFront()
                    End With
                    Exit Sub
                End If
            Next

            wnd = New Drivers()
            wnd.MdiParent = Me
            wnd.Location = New Point(0, 0)
            wnd.Show()
            Me.Height += 1 : Me.Height -= 1               ' Forza alcuni ridimensionamenti richiesti dalla scrollbar
            ' Processes the pending layout and paint messages from the height nudge before the
            ' handler returns.
            Application.DoEvents()

        Catch ex As Exception
            ' On failure, whatever child was opened is closed, and the control box and menu are
            ' re-enabled so the main window is usable again regardless of the state the child left
            ' them in.
            CloseOthersForms()
            Me.ControlBox = True
            Me.MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Devices child at the top-left corner using the same close-first pattern as the
    ''' Drivers item.
    ''' </summary>
    Private Sub PLCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PLCToolStripMenuItem.Click
        Dim wnd As Devices
        Dim child As Form

        Try
            If Not CloseOthersForms() Then Exit Sub

            For Each child In Me.MdiChildren
                If child.Name = "Devices" Then
                    child.WindowState = FormWindowState.Normal
                    child.BringToFront()
                    Exit Sub
                End If
            Next

            wnd = New Devices()
            wnd.MdiParent = Me
            wnd.Location = New Point(0, 0)
            wnd.Show()
            Me.Height += 1 : Me.Height -= 1               ' Forza alcuni ridimensionamenti richiesti dalla scrollbar
            Application.DoEvents()

        Catch ex As Exception
            CloseOthersForms()
            Me.ControlBox = True
            Me.MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PrintSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox(dd("ID_MSGMAF0017"), MsgBoxStyle.Critical Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        Dim dest As New OpenFileDialog
        dest.Filter = "Xml files (*.xml)|*.xml"

        If dest.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        If dest.FileName <> "" Then
            Thread.Sleep(2000)
            MsgBox(dd("ID_MSGMAF0018"), MsgBoxStyle.Information)
        Else : MsgBox(dd("ID_MSGMAF0019"), MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Wraps the path in an object array and hands it to WaitStart. WorkerSaveDBToXML reads it back
    ''' from e.Argument at index 0, so the path must stay in that position. WorkerReset is called
    ''' before the handler is attached.
    ''' </summary>
    Public Sub SaveDBToXML(ByVal fn As String)
        Dim par() As Object = New Object() {fn}
        WorkerReset()
        AddHandler BackWorker.DoWork, AddressOf WorkerSaveDBToXML
        WaitStart(dd(""), dd("ID_MSGMAF0020"), False, par)
    End Sub

    ''' <summary>
    ''' Builds the backup DataSet on the worker. The data tables come first, in descending
    ''' DELETEORDER, then SRV$DELETE, SRV$INFO and SRV$GEN, and the whole set is written in one call
    ''' at the end.
    ''' </summary>
    Private Sub WorkerSaveDBToXML(ByVal sender As Object, _
                          ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim i As Integer
        Dim par As Object() = e.Argument
        Dim BackupFile As String = par(0)

        Dim nomeTab As String
        Dim NewRow As DataRow
        Dim tabRow As DataRow
        Dim KeepTagHist As Boolean
        Dim sqlstr As String
        Dim sqlobj As Object
        Dim ds As New DataSet
        Dim DT As DataTable
        Dim dt2 As DataTable
        Dim ds2 As DataSet
        Dim k As Integer
        Dim DS_Geni As String()

        '--Lettura del dataset contenente la lista delle tabelle da esportare
        '--Popolamento del dataset con le tabelle da esportare

        KeepTagHist = True
        ' The tag history question is asked only on a local connection and only if TBL_TAGHISTORY
        ' holds at least one row (FIRST 10 limits how many rows are read for this check). A remote
        ' connection always leaves the history out.
        If RemoteConnection = "" Then
            Dim ds1 = New DataSet
            Dim sqlstr1 As String
            Dim msg As String
            sqlstr1 = "SELECT FIRST 10 ID FROM TBL_TAGHISTORY"
            cu.readQuery(sqlstr1, ds1)
            If ds1.Tables(0).Rows.Count > 0 Then
                msg = dd("ID_MSGMAF0111")
                ' Only an explicit No drops the history table. Any other answer keeps it.
                If MsgBox(msg, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    KeepTagHist = False
                End If
            End If
        Else
            KeepTagHist = False
        End If
        ' The tables are read in descending DELETEORDER, which sets the order of the data tables
        ' in the exported file.
        sqlobj = "select NAME TABLE_NAME FROM  TBL_BACKUP_TABLES ORDER BY DELETEORDER DESC"

        cu.readQuery(sqlobj, ds)
        ds2 = New DataSet()
        ds2.Namespace = "GalteroSettings"
        i = 0
        If ds.Tables(0).Rows.Count > 0 Then
            nomeTab = ""
            For Each tabRow In ds.Tables(0).Rows
                ' The name is compared in upper case, so TBL_TAGHISTORY is skipped whatever its
                ' case, and only when KeepTagHist is False.
                If Not (UCase(tabRow.Item("TABLE_NAME").ToString()) = "TBL_TAGHISTORY" AndAlso Not KeepTagHist) Then
                    nomeTab = "select * from " & tabRow.Item("TABLE_NAME")
                    Try
                        ' Each read is expected to add a new table at index i, which is then
                        ' renamed after its source table. For example, with three listed tables
                        ' and the history skipped, tables 0 and 1 get real names and i ends at 2.
                        cu.readQuery(nomeTab, ds2)
                        ds2.Tables(i).TableName = tabRow.Item("TABLE_NAME")
                        i = i + 1

                    Catch ex As Exception
                        ' The first failing table ends the export. WriteXmlSchema below is never
                        ' reached, so no file is produced.
                        WaitError("Internal error: " & ex.Message)
                        Exit Sub
                    End Try
                End If
            Next tabRow
        End If
        '--Scrittura della riga contenente le informazioni aggiuntive

        sqlobj = "select NAME TABLE_NAME FROM  TBL_BACKUP_TABLES ORDER BY DELETEORDER"
        Dim ds3 As DataSet
        ds3 = New DataSet()
        ' The same list is read again in ascending DELETEORDER and stored as SRV$DELETE at the
        ' next index, so the file carries both orders of the table list.
        cu.readQuery(sqlobj, ds2)
        ds2.Tables(i).TableName = "SRV$DELETE"
        i = i + 1
        ' SRV$INFO holds key/value rows. EXPORTEDAT and SRC_IID both receive the current time as a
        ' 14-digit yyyyMMddHHmmss stamp, and ISHAPEXBUILD receives the executing assembly's
        ' version.
        DT = New DataTable
        DT.TableName = "SRV$INFO"
        DT.Columns.Add("PAR")
        DT.Columns.Add("VAL")
        NewRow = DT.NewRow()
        NewRow.Item("PAR") = "EXPORTEDAT"
        NewRow.Item("VAL") = Date.Now.ToString("yyyyMMddHHmmss")
        DT.Rows.Add(NewRow)

        NewRow = DT.NewRow()
        NewRow.Item("PAR") = "SRC_IID"
        NewRow.Item("VAL") = Date.Now.ToString("yyyyMMddHHmmss")
        DT.Rows.Add(NewRow)

        NewRow = DT.NewRow()
        NewRow.Item("PAR") = "ISHAPEXBUILD"
        NewRow.Item("VAL") = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version
        DT.Rows.Add(NewRow)

        ds2.Tables.Add(DT)

        ' For each generator name, GEN_ID(name, 0) reads the current Firebird generator value
        ' without incrementing it. RDB$DATABASE has exactly one row, so Rows(0) holds that value,
        ' which is stored as text in SRV$GEN.
        DS_Geni = {"SEQ_EVT", "SEQ_LC", "SEQ_SCENARI", "SEQ_SCHEDACT", "SEQ_SCRIPT", "SEQ_TAGHIST"}
        dt2 = New DataTable
        dt2.TableName = "SRV$GEN"
        dt2.Columns.Add("PAR")
        dt2.Columns.Add("VAL")


        'Scrittura sequence.
        For k = 0 To DS_Geni.Length - 1
            ds3 = New DataSet
            sqlstr = "SELECT GEN_ID( " & DS_Geni(k) & ", 0 ) FROM RDB$DATABASE"

            cu.readQuery(sqlstr, ds3)

            NewRow = dt2.NewRow()
            NewRow.Item("PAR") = DS_Geni(k)
            NewRow.Item("VAL") = ds3.Tables(0).Rows(0).Item(0).ToString
            dt2.Rows.Add(NewRow)

        Next
        ds2.Tables.Add(dt2)
        ' This is the only point in the export where the file is written, and it receives every
        ' table added to ds2 above together with the chosen path.
        DBECryptography.Cryptographer.WriteXmlSchema(ds2, BackupFile)

    End Sub

    ''' <summary>
    ''' Refuses to start while a child form stays open. An empty file name shows ID_MSGMAF0021.
    ''' Exceptions raised while starting the export are reported with the ID_MSGMAF0022 prefix.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If Not CloseOthersForms() Then Exit Sub
        Try
            Dim dioFile As New SaveFileDialog
            dioFile.Filter = "File Idm (*.idm)|*.idm"
            If dioFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If dioFile.FileName <> "" Then
                SaveDBToXML(dioFile.FileName)
            Else
                MsgBox(dd("ID_MSGMAF0021"), MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(dd("ID_MSGMAF0022") & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub


    ''' <summary>
    ''' Uses the same close-first pattern but opens the Ambienti child maximized instead of at the
    ''' top-left corner.
    ''' </summary>
    Private Sub AmbientiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AmbientiToolStripMenuItem.Click
        Dim wnd As Ambienti
        Dim child As Form

        Try
            If Not CloseOthersForms() Then Exit Sub

            For Each child In Me.MdiChildren
                If child.Name = "Ambienti" Then
                    child.WindowState = FormWindowState.Maximized
                    child.BringToFront()
                    Exit Sub
                End If
            Next

            wnd = New Ambienti()
            wnd.MdiParent = Me
            wnd.WindowState = FormWindowState.Maximized
            wnd.Show()
            Me.Height += 1 : Me.Height -= 1               ' Forza alcuni ridimensionamenti richiesti dalla scrollbar
            Application.DoEvents()

        Catch ex As Exception
            CloseOthersForms()
            Me.ControlBox = True
            Me.MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub ImpostazioniToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostazioniToolStripMenuItem.Click
        Connetti("")

    End Sub


    ''' <summary>
    ''' Returns False and changes nothing while any child form is open. Otherwise it disables the
    ''' menu, clears the connection flags, calls CloseConnection on cu and sets it to Nothing. It
    ''' also empties RemoteConnection, so the export and the restart take their local branches
    ''' afterwards.
    ''' </summary>
    Private Function Disconnetti() As Boolean
        If Me.MdiChildren.Length > 0 Then
            MsgBox(dd("ID_MSGMAF0023"), MsgBoxStyle.Exclamation)
            Return False
        End If
        AbilitaMenu(False)
        IsConnected = False
        DBEstarted = False
        StatusStrip1.Items(0).Text = dd("ID_MSGMAF0024")
        HandleOVPNProcess = Nothing
        If Not IsNothing(cu) Then
            cu.CloseConnection()
            cu = Nothing
        End If
        RemoteConnection = ""
        Me.Text = ConfBTN & " - " & dd("ID_MSGMAF0024")
        Return True
    End Function

    ''' <summary>
    ''' The script editor is shown modally, so this handler waits until that window is closed.
    ''' </summary>
    Private Sub ScriptEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScriptEditorToolStripMenuItem.Click
        Try
            If Not CloseOthersForms() Then Exit Sub
            Dim e1File As New ScriptEditor
            e1File.ShowDialog()

        Catch ex As Exception
            CloseOthersForms()
            Me.ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The icon is chosen by comparing ConfType in upper case with three known values, and any
    ''' other value falls back to the default icon. The third value also hides two menu items.
    ''' </summary>
    Public Sub New()

        InitializeComponent()                                       ' This call is required by the Windows Form Designer.

        Application.EnableVisualStyles()

        If My.Settings.ConfType.ToUpper = "BELBEDEX" Then
            Me.Icon = My.Resources.FavIconBelbedex
        ElseIf My.Settings.ConfType.ToUpper = "MELVELIX" Then
            Me.Icon = My.Resources.FavIconMelvelix
        ElseIf My.Settings.ConfType.ToUpper = "TELTEBEX" Then
            Me.Icon = My.Resources.FavIconGalnenix
            Me.SimpleHomeToolStripMenuItem.Visible = False
            Me.MyGalteRoConnettiMenuItem.Visible = False
        Else
            Me.Icon = My.Resources.FavIcon
        End If

        ' Add any initialization after the InitializeComponent() call.
        Me.Font = FontDefault
    End Sub

    Private Sub ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click

        '____Help Guida
        Help.ShowHelp(Me, "configuratore.chm")

    End Sub

    ''' <summary>
    ''' CloseOthersForms runs outside the Try, so an exception raised while closing the children is
    ''' not handled here.
    ''' </summary>
    Private Sub ParametriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParametriToolStripMenuItem.Click

        Dim childform As Parametri

        If Not CloseOthersForms() Then Exit Sub

        Try
            childform = New Parametri
            childform.ShowDialog()
            'chiudo tutti gli altri form aperti prima di far apparire i parametri

        Catch ex As Exception
            CloseOthersForms()
            Me.ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Same close-first pattern as the Drivers item, opening VariabiliInterne at the top-left
    ''' corner.
    ''' </summary>
    Private Sub VariabiliInterneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariabiliInterneToolStripMenuItem.Click

        Dim child As VariabiliInterne
        Dim obj As Form

        Try
            If Not CloseOthersForms() Then Exit Sub
            For Each obj In Me.MdiChildren
                If obj.Name = "VariabiliInterne" Then
                    obj.WindowState = FormWindowState.Normal
                    obj.BringToFront()
                    Exit Sub
                End If
            Next

            child = New VariabiliInterne
            child.MdiParent = Me
            child.Location = New Point(0, 0)
            child.Show()
            Me.Height += 1 : Me.Height -= 1               ' Forza alcuni ridimensionamenti richiesti dalla scrollbar
            Application.DoEvents()

        Catch ex As Exception
            CloseOthersForms()
            Me.ControlBox = True
            MenuStrip.Enabled = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub DisconnettiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnettiToolStripMenuItem.Click
        Disconnetti()
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click

        Dim srvName As String
        Dim Platform As String

        ' The value -1 means the ihw parameter is missing, and the restart is then refused.
        Platform = LeggiParametro("ihw", "-1")       '-1 se non trova HWKEY nel file ConfigServer.ini

        If Platform = "-1" Then
            MsgBox("Undefined platform", MsgBoxStyle.Critical)
            Exit Sub
        End If

        srvName = "Dbe.net Service"

        If RemoteConnection = "" And (UCase(My.Settings.DBHost) = "127.0.0.1" Or UCase(My.Settings.DBHost) = "LOCALHOST") Then
            If Platform = "1" Then
                Try
                    ' The third Shell argument makes each net command wait for completion, so the
                    ' start runs only after the stop has finished.
                    Shell("net stop " & Chr(34) & srvName & Chr(34), AppWinStyle.Hide, True)
                    Shell("net start " & Chr(34) & srvName & Chr(34), AppWinStyle.Hide, True)
                    MsgBox(dd("ID_MSGMAF0025", srvName), MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox(dd("ID_MSGMAF0026", ex.Message), MsgBoxStyle.Critical)
                End Try
            Else
                MsgBox("Platform [" & Platform & "] not supported", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Else

            Try
                Dim sqlst As String
                Dim ds As DataSet
                Dim i As Integer
                Dim vv As String
                Dim VALNew As String


                sqlst = "SELECT VAL FROM Tbl_Parameters WHERE PAR = 'DBECMD'"
                ds = New DataSet
                ' DBECMD is polled up to six times, 500 ms apart, until it reads empty. If it is
                ' empty at once, the loop exits with i = 6. If it never empties, i reaches 0 after
                ' about three seconds and ID_MSGMAF0027 is shown. When i is 3, the current value
                ' is written back unchanged.
                i = 6

                While i > 0
                    ds.Clear()
                    cu.readQuery(sqlst, ds)
                    ' When the DBECMD row is missing, Rows(0) throws, and the Catch below reports
                    ' it with the ID_MSGMAF0029 prefix.
                    If ds.Tables(0).Rows(0).Item("VAL").ToString = "" Then
                        Exit While
                    End If
                    If i = 3 Then
                        vv = (ds.Tables(0).Rows(0).Item("VAL").ToString)
                        cu.execQuery("UPDATE Tbl_Parameters set VAL = '" & Replace(vv, "'", "''") & "' WHERE PAR = 'DBECMD'")
                    End If
                    Thread.Sleep(500)
                    i = i - 1
                End While

                If i = 0 Then
                    MsgBox(dd("ID_MSGMAF0027", srvName), MsgBoxStyle.Critical)
                    Exit Sub
                End If

                ' The restart command is read per platform. Writing it into DBECMD is the only
                ' action taken on this branch. The success message at the end is shown after that
                ' write, without waiting for any result.
                VALNew = LeggiXParametro("DBECMD", Platform, "CMDRESTART", "-1")
                If VALNew = "-1" Then
                    MsgBox("Undefined restart command", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                cu.execQuery("UPDATE Tbl_Parameters set VAL = '" & Replace(VALNew, "'", "''") & "' WHERE PAR = 'DBECMD'")

                MsgBox(dd("ID_MSGMAF0028", srvName), MsgBoxStyle.Information)

            Catch ex As Exception
                MsgBox(dd("ID_MSGMAF0029") & ex.Message, MsgBoxStyle.Critical)

            End Try
        End If

    End Sub

    Private Sub ConfiguraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfiguraToolStripMenuItem.Click
        ' DataLimite equal to Date.MinValue means no limit. Otherwise, once the current time is
        ' past it, End terminates the whole application at once.
        If DataLimite <> Date.MinValue AndAlso Now > DataLimite Then
            End
        End If

    End Sub


    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click

        Dim AboutBox As New AboutBox1
        AboutBox.ShowDialog()


    End Sub

    Private Sub ItalianoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each language item runs only when its code differs from CodiceLingua and no child form is
    ''' open. The codes are 1 for Italian, 2 for English, 3 for French, 4 for Spanish and 5 for
    ''' Romanian.
    ''' </summary>
    Private Sub ItalianoToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItalianoToolStripMenuItem.Click
        ' chiudere i form aperti

        If ModDebug.CodiceLingua <> 1 Then

            If Me.MdiChildren.GetLength(0) > 0 Then
                MsgBox(dd("ID_MSGMAF0088"), MsgBoxStyle.Information)
            Else
                ImpostaLingua(1)
                TraduciForm()
                Uncheck_Menu()
                ' The clicked item is checked after Uncheck_Menu runs, so that call cannot clear
                ' it. The checked property is set through late binding on sender.
                sender.checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the Italian item, with code 2.
    ''' </summary>
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnglishToolStripMenuItem.Click
        ' chiudere i form aperti

        If ModDebug.CodiceLingua <> 2 Then

            If Me.MdiChildren.GetLength(0) > 0 Then
                MsgBox(dd("ID_MSGMAF0088"), MsgBoxStyle.Information)
            Else
                ImpostaLingua(2)
                TraduciForm()
                Uncheck_Menu()
                sender.checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the Italian item, with code 4.
    ''' </summary>
    Private Sub SpagnoloToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpagnoloToolStripMenuItem.Click
        ' chiudere i form aperti

        If ModDebug.CodiceLingua <> 4 Then
            If Me.MdiChildren.GetLength(0) > 0 Then
                MsgBox(dd("ID_MSGMAF0088"), MsgBoxStyle.Information)
            Else
                ImpostaLingua(4)
                TraduciForm()
                Uncheck_Menu()
                sender.checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the Italian item, with code 3.
    ''' </summary>
    Private Sub FranceseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FranceseToolStripMenuItem.Click
        ' chiudere i form aperti

        If ModDebug.CodiceLingua <> 3 Then
            If Me.MdiChildren.GetLength(0) > 0 Then
                MsgBox(dd("ID_MSGMAF0088"), MsgBoxStyle.Information)
            Else
                ImpostaLingua(3)
                TraduciForm()
                Uncheck_Menu()
                sender.checked = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same flow as the Italian item, with code 5.
    ''' </summary>
    Private Sub RumenoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RumenoToolStripMenuItem.Click
        ' chiudere i form aperti

        If ModDebug.CodiceLingua <> 5 Then
            If Me.MdiChildren.GetLength(0) > 0 Then
                MsgBox(dd("ID_MSGMAF0088"), MsgBoxStyle.Information)
            Else
                ImpostaLingua(5)
                TraduciForm()
                Uncheck_Menu()
                sender.checked = True
            End If
        End If


    End Sub


End Class
