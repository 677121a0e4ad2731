Imports System.IO

''' <summary>
''' File > New / Export / Import project, the command-line modes, the tag CSV, the browser,
''' Restart DBE, BUS configurator and MyGalteRo.
''' </summary>
<Collection("db")>
Public Class ProjectTests

    ''' <summary>
    ''' Shared folder under the system temp path where the tests write their export files, CSV files
    ''' and shell scripts; xUnit builds a new instance for every test, so the constructor runs
    ''' before each one and makes sure the folder exists.
    ''' </summary>
    Private Shared ReadOnly Cartella As String = Path.Combine(Path.GetTempPath(), "zenlelin-test")
    ''' <summary>
    ''' Path of the assembly that holds MainForm, which Programma runs as a separate process so that
    ''' the command-line modes can be tested.
    ''' </summary>
    Private Shared ReadOnly Eseguibile As String = GetType(MainForm).Assembly.Location

    ''' <summary>
    ''' CreateDirectory does nothing when the folder already exists, so repeated runs reuse the same
    ''' folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Cartella)
    End Sub

    ''' <summary>
    ''' Runs the program under mono and wraps every argument in double quotes, so an SQL statement
    ''' with spaces arrives as one argument: Programma("-DBTEST", "a b") gives the command line
    ''' "&lt;exe&gt;" "-DBTEST" "a b". The caller owns the returned Process and disposes it.
    ''' </summary>
    Private Shared Function Programma(ByVal ParamArray args() As String) As Process
        Dim psi As New ProcessStartInfo("mono", """" & Eseguibile & """ " &
                                        String.Join(" ", args.Select(Function(a) """" & a & """")))
        ' Redirecting output and error is only allowed when UseShellExecute is False.
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Dim p = Process.Start(psi)
        ' No OutputDataReceived or ErrorDataReceived handler is attached, so the lines are read
        ' and dropped; reading them keeps the pipes drained, so a chatty process does not stall
        ' before WaitForExit.
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Return p
    End Function

    ''' <summary>
    ''' Returns the first cell of the first row, meant for COUNT(*) queries; it throws when the
    ''' result has no rows or the value is DBNull.
    ''' </summary>
    Private Shared Function Conta(ByVal sql As String) As Integer
        Return CInt(Leggi(sql).Rows(0)(0))
    End Function

    <Fact>
    Public Sub NewProjectLoadsTheEmptyProjectOfTheSeed()
        ' Seeds one driver and an old project name, so the test can check that File > New replaces
        ' both.
        Svuota("TBL_DRIVERDESC")
        Esegui("INSERT INTO TBL_DRIVERDESC (ID, PROCESSNAME, DRIVERTYPE, PORT) VALUES ('D1', 'uno', 1, 9000)")
        Esegui("UPDATE TBL_PARAMETERS SET VAL = 'Vecchio' WHERE PAR = 'ProjectName'")
        SuFinestra(Sub()
                       Dim f = StartTests.Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       Dim attesa = Modulo.WaitForm
                       Dim occupato As Boolean = True
                       ' When the wait window's OK button becomes visible, this records whether
                       ' the loading image still shows or overlaps it. occupato starts True, so
                       ' the assertion below also fails if the button never appears.
                       AddHandler attesa.btOk.VisibleChanged, Sub() If attesa.btOk.Visible Then occupato = attesa.imgLoading.Visible OrElse attesa.imgLoading.Bounds.IntersectsWith(attesa.btOk.Bounds)
                       f.NewToolStripMenuItem.PerformClick()
                       Assert.False(occupato)
                       Assert.Equal(0, Conta("SELECT COUNT(*) FROM TBL_DRIVERDESC"))
                       ' The project name must have changed from the seeded 'Vecchio', and the new
                       ' name must appear in the main window's title.
                       Assert.NotEqual("Vecchio", Modulo.LeggiParametro("ProjectName", ""))
                       Assert.Contains(Modulo.LeggiParametro("ProjectName", ""), f.Text)
                   End Sub, DialogResult.Yes, dialoghi:=StartTests.Connessione())
    End Sub

    <Fact>
    Public Sub ExportThenImportGivesBackTheSameRowsBlobsIncluded()
        Dim file = Path.Combine(Cartella, "progetto.idm")
        Svuota("TBL_DRIVERDESC", "TBL_FIXEDIMAGES", "TBL_SCRIPTS")
        ' The doubled quote stores an apostrophe, which the export and the import must carry back
        ' as "l'uno".
        Esegui("INSERT INTO TBL_DRIVERDESC (ID, PROCESSNAME, DRIVERTYPE, PORT, NOTE) VALUES ('D1', 'l''uno', 1, 9000, 'n')")
        Esegui("INSERT INTO TBL_SCRIPTS (SCRIPTDESCRIPTION, SCRIPTCODE, MODOESECUZIONE) VALUES ('s', 'print(1)', 1)")
        ' The blob goes in through a parameter. Its bytes include 0 and 255, so the round trip
        ' must keep an embedded zero and both ends of the byte range.
        Dim cmd = Modulo.cu.GetCommand()
        cmd.CommandText = "INSERT INTO TBL_FIXEDIMAGES (ID, IMMAGINE) VALUES ('ImgLogo', @b)"
        cmd.Parameters.AddWithValue("@b", New Byte() {1, 2, 3, 0, 255})
        cmd.ExecuteNonQuery()
        Dim data As String = Nothing
        SuFinestra(Sub()
                       Dim f = StartTests.Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       ' After the export, two of the three tables are emptied, so their rows can
                       ' only come back through ImportDBFromFile.
                       f.SaveDBToXML(file)
                       Esegui("DELETE FROM TBL_DRIVERDESC")
                       Esegui("DELETE FROM TBL_FIXEDIMAGES")
                       f.ImportDBFromFile(file)
                       ' A timestamp given as text, with the seven fraction digits .NET writes.
                       data = f.ConvertiSeData("2024-01-02T10:11:12.1234567+01:00")
                   End Sub, DialogResult.Yes, dialoghi:=StartTests.Connessione())
        ' The conversion keeps the written clock time, drops the seven fraction digits and the
        ' +01:00 offset, and wraps the result in single quotes for SQL.
        Assert.Equal("'2024-01-02 10:11:12'", data)
        Dim d = Leggi("SELECT PROCESSNAME, PORT, NOTE FROM TBL_DRIVERDESC WHERE ID = 'D1'")
        Assert.Equal("l'uno", d.Rows(0)("PROCESSNAME"))
        Assert.Equal(9000, d.Rows(0)("PORT"))
        ' Assert.Equal compares the two byte arrays element by element.
        Assert.Equal(New Byte() {1, 2, 3, 0, 255}, CType(Leggi("SELECT IMMAGINE FROM TBL_FIXEDIMAGES").Rows(0)(0), Byte()))
        Assert.Equal("print(1)", Leggi("SELECT SCRIPTCODE FROM TBL_SCRIPTS").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CommandLineExportTestAndApiModes()
        Dim xdb = Path.Combine(Cartella, "xdb.idm")
        Dim dbtest = Path.Combine(Cartella, "dbtest.xml")
        ' Both output files are removed first, so a file left by an earlier run cannot satisfy the
        ' checks below.
        File.Delete(xdb) : File.Delete(dbtest)
        Svuota("TBL_DEVBLOCKS")

        ' The API mode gets a host, a statement count of 2 and exactly two statements; the test
        ' expects both inserts in the database the tests read.
        Using p = Programma("-DBTESTAPI", "127.0.0.1", "2",
                            "INSERT INTO TBL_DEVBLOCKS (IDDEVICE, SLAVEID, ADDRESS) VALUES ('X', '1', 10)",
                            "INSERT INTO TBL_DEVBLOCKS (IDDEVICE, SLAVEID, ADDRESS) VALUES ('X', '2', 20)")
            ' WaitForExit with a timeout returns False instead of hanging, which fails the
            ' assertion.
            Assert.True(p.WaitForExit(60000))
        End Using
        Assert.Equal(2, Conta("SELECT COUNT(*) FROM TBL_DEVBLOCKS WHERE IDDEVICE = 'X'"))

        ' Too few arguments: the program's own message waits for its OK instead of an exception.
        For Each corti In {({"-DBTESTAPI", "127.0.0.1"}), ({"-DBTESTAPI", "127.0.0.1", "2", "x"})}
            ' The first list stops after the host; the second declares 2 statements but passes
            ' only one. In both cases the process must still be running after 10 seconds and is
            ' then killed.
            Using p = Programma(corti)
                Assert.False(p.WaitForExit(10000))
                p.Kill()
            End Using
        Next

        ' ORDER BY ADDRESS puts the row with address 10 first, so Rows(1) of the written XML holds
        ' the 20 inserted above.
        Using p = Programma("-DBTEST", dbtest, "SELECT ADDRESS FROM TBL_DEVBLOCKS ORDER BY ADDRESS")
            Assert.True(p.WaitForExit(60000))
        End Using
        Dim ds As New DataSet
        ds.ReadXml(dbtest)
        Assert.Equal(20, ds.Tables(0).Rows(1)("ADDRESS"))

        ' -XDB ends on the wait window and a message box: the file is complete once they show.
        Using p = Programma("-XDB", xdb)
            ' The export is polled every 500 ms for up to 60 seconds. Reading a partly written
            ' file throws, and the empty Catch simply retries on the next pass.
            Dim limite = Now.AddSeconds(60)
            Dim letto As New DataSet
            Do
                Threading.Thread.Sleep(500)
                Try
                    ' A fresh DataSet on every attempt keeps tables from a failed partial read
                    ' from counting as success.
                    letto = New DataSet
                    DBECryptography.Cryptographer.ReadXml(letto, xdb)
                Catch
                End Try
            Loop Until letto.Tables.Contains("SRV$INFO") OrElse Now > limite
            ' The process stays on its message box instead of exiting, so it is killed once the
            ' file is complete or the time is up.
            p.Kill()
            Assert.True(letto.Tables.Contains("TBL_DEVBLOCKS"))
        End Using
    End Sub

    <Fact>
    Public Sub TagsDumpedToCsvLoadBackIntoAnEmptiedDatabase()
        Dim file = Path.Combine(Cartella, "tags.csv")
        ' A driver, a device on it and two tags on that device give the tags valid references. The
        ' apostrophe in 'l''uno' tests quoting in the CSV.
        Svuota("TBL_TAGS", "TBL_DEVICES", "TBL_DRIVERDESC")
        Esegui("INSERT INTO TBL_DRIVERDESC (ID, PROCESSNAME, DRIVERTYPE, PORT) VALUES ('DRV', 'drv', 1, 9000)")
        Esegui("INSERT INTO TBL_DEVICES (ID, DESCRIPTION, DRIVERID) VALUES ('DEV', 'dev', 'DRV')")
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, ADDRESS, TYPE, ID_DEVICE) VALUES ('T1', 'l''uno', '5', 'DO', 'DEV')")
        Esegui("INSERT INTO TBL_TAGS (ID, DESCRIPTION, ADDRESS, TYPE, ID_DEVICE) VALUES ('T2', 'tre', '6', 'AI', 'DEV')")
        ' Snapshot ordered by ID, so the rows can be compared one by one after reloading.
        Dim prima = Leggi("SELECT ID, DESCRIPTION, ADDRESS, TYPE FROM TBL_TAGS ORDER BY ID")
        SuFinestra(Sub()
                       Dim f = StartTests.Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       f.DumpTagsToCSV(file)
                       ' Only TBL_TAGS is emptied, so the device and driver the loaded tags point
                       ' to still exist.
                       Esegui("DELETE FROM TBL_TAGS")
                       f.LoadTagsFromCSV(file)
                   End Sub, dialoghi:=StartTests.Connessione())
        Dim dopo = Leggi("SELECT ID, DESCRIPTION, ADDRESS, TYPE FROM TBL_TAGS ORDER BY ID")
        Assert.Equal(prima.Rows.Count, dopo.Rows.Count)
        For i = 0 To prima.Rows.Count - 1
            ' ItemArray covers all four selected columns, including the addresses stored as text.
            Assert.Equal(prima.Rows(i).ItemArray, dopo.Rows(i).ItemArray)
        Next
    End Sub

    <Fact>
    Public Sub SelectedBrowserOpensTheWebPagesOfTheHost()
        Dim browser = Path.Combine(Cartella, "browser.sh")
        Dim uscita = Path.Combine(Cartella, "browser.out")
        ' The script writes all its arguments to browser.out, so the URL the program passes to the
        ' chosen browser can be read back.
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$@"" > '" & uscita & "'" & vbLf)
        ' Waiting for chmod makes sure the script is executable before the menu runs it.
        Process.Start("chmod", "+x """ & browser & """").WaitForExit()
        ' The old output is removed so the wait loop below cannot find a file from an earlier run.
        File.Delete(uscita)
        SuFinestra(Sub()
                       Dim f = StartTests.Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       f.SelectBrowserToolStripMenuItem.PerformClick()
                       f.ViewInBrowserToolStripMenuItem.PerformClick()
                   End Sub, dialoghi:=Function(d As Form)
                                          ' Only the SelectBrowser dialog gets the script path and
                                          ' OK; every other dialog goes to the connection handler.
                                          Dim s = TryCast(d, SelectBrowser)
                                          If s Is Nothing Then Return StartTests.Connessione()(d)
                                          s.txtBrowserPath.Text = browser
                                          Return DialogResult.OK
                                      End Function)
        ' The script runs in its own process, so its output is polled for up to 20 seconds. If the
        ' file never appears, ReadAllText throws and the test fails.
        Dim limite = Now.AddSeconds(20)
        Do While Not File.Exists(uscita) AndAlso Now < limite
            Threading.Thread.Sleep(200)
        Loop
        Assert.Equal("http://localhost/galtero/", File.ReadAllText(uscita).Trim())
    End Sub

    <Fact>
    Public Sub RestartDbeStopsAndStartsTheLocalServiceOrAsksTheRemoteOne()
        Dim log = Path.Combine(Path.GetTempPath(), "net.log")
        ' The log is deleted first, so the assertion sees only the lines written by this run.
        File.Delete(log)
        SuFinestra(Sub()
                       Dim f = StartTests.Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       f.OptionsToolStripMenuItem.PerformClick()
                       ' With no remote connection the first click is expected to log a stop line
                       ' and then a start line. With a remote host set, the second click is
                       ' expected to store RESTART under DBECMD instead.
                       Modulo.RemoteConnection = "127.0.0.1"
                       f.OptionsToolStripMenuItem.PerformClick()
                       ' Reset so later tests in the collection connect locally again.
                       Modulo.RemoteConnection = ""
                   End Sub, dialoghi:=StartTests.Connessione())
        Assert.Equal({"net stop Dbe.net Service", "net start Dbe.net Service"}, File.ReadAllLines(log))
        Assert.Equal("RESTART", Modulo.LeggiParametro("DBECMD", ""))
        ' Clears DBECMD so the stored command does not carry over into other tests.
        Esegui("UPDATE TBL_PARAMETERS SET VAL = '' WHERE PAR = 'DBECMD'")
    End Sub

    <Fact>
    Public Sub MyGalteRoConnectsToTheChosenRemoteHost()
        ' Seeds the list of previous hosts, so index 0 of the host list is 127.0.0.1.
        Global.ZenleLin.My.MySettings.Default.PreviousHosts = "127.0.0.1"
        SuFinestra(Sub()
                       Dim f = StartTests.Principale()
                       f.MyGalteRoConnettiMenuItem.PerformClick()
                       ' The connection completes through window messages, so DoEvents is pumped
                       ' for up to 20 seconds until the title names the host.
                       Dim limite = Now.AddSeconds(20)
                       Do While Not f.Text.Contains("127.0.0.1") AndAlso Now < limite
                           Application.DoEvents()
                       Loop
                       Assert.False(Modulo.cu.IsDirectConnection)
                       Assert.Contains("127.0.0.1", f.Text)
                       ' Reset so the following tests are not left on the remote connection.
                       Modulo.RemoteConnection = ""
                   End Sub, dialoghi:=Function(d As Form)
                                          Dim l = TryCast(d, MyGalteRoList)
                                          ' Any dialog other than the host list is cancelled.
                                          If l Is Nothing Then Return DialogResult.Cancel
                                          l.lstHost.SelectedIndex = 0
                                          l.btOk.PerformClick()
                                          Return DialogResult.OK
                                      End Function)
    End Sub
    <Fact>
    Public Sub BusConfiguratorStartsTheConfiguredProgram()
        ' The setting names %ProgramFiles%\EchoBus\EchoBusConfigurator.exe; Mono's ProgramFiles is /opt.
        Dim cartellaBus = "/opt/EchoBus"
        ' The script at the configured path writes its working directory to bus.out, showing where
        ' the program was started from.
        Dim uscita = Path.Combine(Cartella, "bus.out")
        Directory.CreateDirectory(cartellaBus)
        Dim programma = Path.Combine(cartellaBus, "EchoBusConfigurator.exe")
        File.WriteAllText(programma, "#!/bin/sh" & vbLf & "pwd > '" & uscita & "'" & vbLf)
        ' The program path has no spaces, so it is passed to chmod unquoted.
        Process.Start("chmod", "+x " & programma).WaitForExit()
        File.Delete(uscita)
        Try
            SuFinestra(Sub()
                           Dim f = StartTests.Principale()
                           f.ImpostazioniToolStripMenuItem.PerformClick()
                           f.OptionToolConfECHOBUSToolStripMenuItem.PerformClick()
                       End Sub, dialoghi:=StartTests.Connessione())
            Dim limite = Now.AddSeconds(20)
            Do While Not File.Exists(uscita) AndAlso Now < limite
                Threading.Thread.Sleep(200)
            Loop
            ' The configured program must be started with its own folder as the working directory.
            Assert.Equal(cartellaBus, File.ReadAllText(uscita).Trim())
        Finally
            ' The folder lies outside the temp area, so Finally removes it even when the assertion
            ' fails.
            Directory.Delete(cartellaBus, True)
        End Try
    End Sub
End Class
