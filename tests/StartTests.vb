''' <summary>
''' The start, File > Connect / Disconnect / Language, ? > License info / About and the Windows menu.
''' </summary>
<Collection("db")>
Public Class StartTests

    ''' <summary>
    ''' Puts the database and settings back to a known start before each test. The two upserts
    ''' (UPDATE OR INSERT … MATCHING (PAR)) work whether or not the parameter rows exist. Closing
    ''' and clearing Modulo.cu makes the window open with no connection. The host is set to
    ''' localhost, and the language is set to 1 in both cLing and CodiceLingua. Then the project's
    ''' MenuForm instance is shown, and DoEvents lets its load handlers finish before the caller
    ''' reads it.
    ''' </summary>
    Friend Shared Function Principale() As MainForm
        Esegui("UPDATE OR INSERT INTO TBL_PARAMETERS (PAR, VAL) VALUES ('DBVersion', '1.0.0') MATCHING (PAR)")
        Esegui("UPDATE OR INSERT INTO TBL_PARAMETERS (PAR, VAL) VALUES ('DBECMD', '') MATCHING (PAR)")
        Modulo.cu.CloseConnection()
        Modulo.cu = Nothing
        Global.ZenleLin.My.MySettings.Default.DBHost = "localhost"
        Modulo.cLing = New Modulo.Lingua(1)
        Modulo.CodiceLingua = 1
        Dim f As MainForm = ZenleLin.My.MyProject.Forms.MenuForm
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Answers the Connect dialog with its defaults, or with another password.</summary>
    Friend Shared Function Connessione(Optional password As String = Nothing) As Func(Of Form, DialogResult)
        ' Returns a handler that SuFinestra calls for each dialog. Any form other than
        ' Impostazioni is answered Cancel. For Impostazioni, the password box is overwritten only
        ' when a password was given, so Nothing keeps the dialog's default. Button2 is then
        ' clicked and OK is reported.
        Return Function(d As Form) As DialogResult
                   Dim imp = TryCast(d, Impostazioni)
                   If imp Is Nothing Then Return DialogResult.Cancel
                   If password IsNot Nothing Then imp.txtPassword.Text = password
                   imp.Button2.PerformClick()
                   Return DialogResult.OK
               End Function
    End Function

    <Fact>
    Public Sub StartShowsDisconnectedMainWindowWithDemoLicence()
        SuFinestra(Sub()
                       Dim f = Principale()
                       ' Disconnected state: the title is ConfBTN joined by " - " to the
                       ' translated text, the licence allows 2 drivers and has not expired, and
                       ' Configure stays disabled until a connect.
                       Assert.Equal(ConfBTN & " - " & Traduci("ID_MSGMAF0024"), f.Text)
                       Assert.Equal(2, Modulo.MaxDrivers)
                       Assert.True(Modulo.DataLimite > Now)
                       Assert.False(f.ConfiguraToolStripMenuItem.Enabled)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ConnectShowsHostAndProjectThenDisconnectCloses()
        SuFinestra(Sub()
                       Dim f = Principale()
                       ' The Connect dialog opened here is answered by Connessione(). The title
                       ' must then name the host and the ProjectName parameter, falling back to
                       ' "?".
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       Assert.NotNull(Modulo.cu)
                       Assert.Contains("localhost", f.Text)
                       Assert.Contains(Modulo.LeggiParametro("ProjectName", "?"), f.Text)
                       Assert.True(f.ConfiguraToolStripMenuItem.Enabled)
                       f.DisconnettiToolStripMenuItem.PerformClick()
                       Assert.Null(Modulo.cu)
                       Assert.False(f.ConfiguraToolStripMenuItem.Enabled)
                   End Sub, dialoghi:=Connessione())
    End Sub

    ''' <summary>
    ''' Uses settings version 1.0.9 against database versions 1.0.10 and 1.0.8. As text, "1.0.10"
    ''' sorts below "1.0.9"; as numbers, patch 10 is above 9. Only 1.0.8 may raise ID_MSGMD10008,
    ''' which holds only if each part is compared as a number.
    ''' </summary>
    <Fact>
    Public Sub ConnectComparesTheDatabasePatchAsANumber()
        Try
            SuFinestra(Sub()
                           Dim f = Principale()
                           For Each versione In {"1.0.10", "1.0.8"}
                               Esegui("UPDATE TBL_PARAMETERS SET VAL = '" & versione & "' WHERE PAR = 'DBVersion'")
                               ' The connect reloads the settings, so the version is set before each.
                               Global.ZenleLin.My.MySettings.Default("DBVersion") = "1.0.9"
                               f.ImpostazioniToolStripMenuItem.PerformClick()
                               f.DisconnettiToolStripMenuItem.PerformClick()
                           Next
                       End Sub, dialoghi:=Connessione())
        Finally
            ' Restoring the setting in Finally keeps 1.0.9 from leaking into later tests that
            ' connect, even when the body throws.
            Global.ZenleLin.My.MySettings.Default("DBVersion") = "1.0.0"
        End Try
        ' Messaggi is read after SuFinestra returns, so it holds every message collected over both
        ' connects.
        Assert.DoesNotContain(Traduci("ID_MSGMD10008", "1.0.10", "1.0.9"), Messaggi)
        Assert.Contains(Traduci("ID_MSGMD10008", "1.0.8", "1.0.9"), Messaggi)
    End Sub

    <Fact>
    Public Sub ConnectWithWrongPasswordShowsErrorAndStaysDisconnected()
        SuFinestra(Sub()
                       Dim f = Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       Assert.Null(Modulo.cu)
                       Assert.Single(Messaggi)
                       ' Only the leading text of the translation is compared, so whatever text
                       ' fills the placeholder does not affect the check.
                       Assert.StartsWith(Traduci("ID_MSGMAF0007", "").Trim, Messaggi(0))
                   End Sub, dialoghi:=Connessione("sbagliata"))
    End Sub

    <Fact>
    Public Sub LanguageSwitchesCaptionsTitleAndStateAndIsRemembered()
        SuFinestra(Sub()
                       Dim f = Principale()
                       Dim italiano = f.ConfiguraToolStripMenuItem.Text
                       f.EnglishToolStripMenuItem.PerformClick()
                       Assert.Equal("2", Global.ZenleLin.My.MySettings.Default.CodiceLingua)
                       Assert.NotEqual(italiano, f.ConfiguraToolStripMenuItem.Text)
                       Assert.Equal(ConfBTN & " - Not Connected", f.Text)
                       ' Connects before switching back to Italian. The status label and title
                       ' must still show localhost, so a language switch must redraw captions
                       ' without losing the connected state.
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       f.ItalianoToolStripMenuItem.PerformClick()
                       Assert.Equal("1", Global.ZenleLin.My.MySettings.Default.CodiceLingua)
                       Assert.Equal(italiano, f.ConfiguraToolStripMenuItem.Text)
                       Assert.StartsWith("Connesso a: ' localhost '", f.ToolStripStatusLabel1.Text)
                       Assert.Contains("localhost", f.Text)
                   End Sub, dialoghi:=Connessione())
    End Sub

    ''' <summary>Mono writes a user setting never set as an empty value unless the program keeps it.</summary>
    <Fact>
    Public Sub ConnectLeavesTheLanguageTheNextStartReads()
        Dim impostazioni = Global.ZenleLin.My.MySettings.Default
        ' Deletes every user.config under the test assembly's folders. Reload then starts from
        ' defaults, so CodiceLingua has never been written.
        For Each file In IO.Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", IO.SearchOption.AllDirectories)
            If file.Contains("ZenleLin.Tests") Then IO.File.Delete(file)
        Next
        impostazioni.Reload()
        SuFinestra(Sub()
                       Dim f = Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                   End Sub, dialoghi:=Connessione())
        ' Reload reads what the run saved to disk. The assertion therefore checks the persisted
        ' language code, not the one held in memory.
        impostazioni.Reload()
        Assert.Equal(1, CInt(impostazioni.CodiceLingua))
    End Sub

    <Fact>
    Public Sub LicenseInfoShowsTheLimitsInForceAndAboutOpens()
        Dim drivers As String = Nothing
        Dim versione As String = Nothing
        Dim connetti = Connessione()
        SuFinestra(Sub()
                       Dim f = Principale()
                       f.ImpostazioniToolStripMenuItem.PerformClick()
                       f.InformazioniLicenzaToolStripMenuItem.PerformClick()
                       f.AboutToolStripMenuItem.PerformClick()
                   End Sub, dialoghi:=Function(d As Form)
                                          If TypeOf d Is InfoLic Then drivers = CType(d, InfoLic).labDriversNum.Text
                                          If TypeOf d Is AboutBox1 Then versione = CType(d, AboutBox1).labVersione.Text
                                          Return connetti(d)
                                      End Function)
        ' "2" is the driver limit that the start test asserts for the demo licence.
        Assert.Equal("2", drivers)
        Assert.Equal(GetType(MainForm).Assembly.GetName().Version.ToString(), versione)
    End Sub

    <Fact>
    Public Sub WindowsCloseAllClosesTheChildren()
        SuFinestra(Sub()
                       Dim f = Principale()
                       For i As Integer = 1 To 2
                           Dim c As New Form With {.MdiParent = f}
                           c.Show()
                       Next
                       f.CascadeToolStripMenuItem.PerformClick()
                       ' Two plain children start at their default position; after Cascade they
                       ' must differ.
                       Assert.NotEqual(f.MdiChildren(0).Location, f.MdiChildren(1).Location)
                       f.CloseAllToolStripMenuItem.PerformClick()
                       Assert.Empty(f.MdiChildren)
                   End Sub)
    End Sub
End Class
