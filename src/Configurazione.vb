' A settings form that shows the global configuration values in its controls and writes edited
' values back through the global save routine. On load it labels the controls, then calls
' ApriConfig and copies the globals into text boxes, the log-level combo and the keyboard check
' box. Save copies the controls back into the globals, calls SalvaConfig and closes. Defaults only
' refill the controls, so nothing is stored until Save is pressed, and Cancel closes without
' touching the globals.
Imports System.Text.RegularExpressions

Public Class Configurazione

    Public dsweb As New DataSet

#Region "Tasti funzione"

    Private Sub TraduciForm()
        Me.Text = Globali.Tag("ID_MSGIMCF001")
        btnDefault.Text = Globali.Tag("ID_MSGIMCF002")
        btnAnnulla.Text = Globali.Tag("ID_MSGIMCF003")
        btnSalva.Text = Globali.Tag("ID_MSGIMCF004")
        lblRh1.Text = Globali.Tag("ID_MSGIMCF005")
        lblRh2.Text = Globali.Tag("ID_MSGIMCF006")
        lblRh3.Text = Globali.Tag("ID_MSGIMCF007")
        lblRh4.Text = Globali.Tag("ID_MSGIMCF008")
        lblCw1.Text = Globali.Tag("ID_MSGIMCF009")
        lblCw2.Text = Globali.Tag("ID_MSGIMCF010")
        lblCw3.Text = Globali.Tag("ID_MSGIMCF011")
        lblCw4.Text = Globali.Tag("ID_MSGIMCF012")
        lblShowKeyBoard.Text = Globali.Tag("ID_MSGIMCF013")
        lblLogLevel.Text = Globali.Tag("ID_MSGIMCF014")
        lblGalteroUrl.Text = Globali.Tag("ID_MSGIMCF015")
    End Sub

    Private Sub Configurazione_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
        TraduciForm()
        CaricaParametri()
        ' The "WebCam" table is added on each load, so the same instance must not be loaded twice,
        ' or a second table with that name would be rejected.
        dsweb.Tables.Add("WebCam")
        dsweb.Tables(0).Columns.Add("Label")
        dsweb.Tables(0).Columns.Add("Url")
        dsweb.Tables(0).Columns.Add("CamType")
        dsweb.Tables(0).Columns.Add("ipport")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.Close()
    End Sub

    Private Sub CaricaParametri()
        ' Must run before the copies below, because they read the globals that ApriConfig fills
        ' from the application path.
        ApriConfig(DesignApplicationPath)
        txtDBHost.Text = miaDB
        txtDBName.Text = miaDBName
        txtDBUser.Text = miaDBUser
        txtDBPassword.Text = miaDBPassword
        txtGalteroUrl.Text = miaGaltero
        txtLayoutR1.Text = GridRow1
        txtLayoutR2.Text = GridRow2
        txtLayoutR3.Text = GridRow3
        txtLayoutR4.Text = GridRow4
        txtLayoutCol1.Text = GridCol1
        txtLayoutCol2.Text = GridCol2
        txtLayoutCol3.Text = GridCol3
        txtLayoutCol4.Text = GridCol4
        ' Val turns a non-numeric string into 0, so "2" selects item 2 and an unreadable value
        ' selects item 0; an index past the combo's items raises an error.
        cmbLogLevel.SelectedIndex = Val(LogLevel)
        ' Only the exact string "1" checks the box, matching the "1" or "" that SalvaParametri
        ' writes back.
        chkkeyboard.Checked = (ShowKeyBoard = "1")
    End Sub

    Private Sub SalvaParametri()
        miaDB = txtDBHost.Text
        miaDBName = txtDBName.Text
        miaDBUser = txtDBUser.Text
        miaDBPassword = txtDBPassword.Text
        miaGaltero = txtGalteroUrl.Text
        GridRow1 = txtLayoutR1.Text
        GridRow2 = txtLayoutR2.Text
        GridRow3 = txtLayoutR3.Text
        GridRow4 = txtLayoutR4.Text
        GridCol1 = txtLayoutCol1.Text
        GridCol2 = txtLayoutCol2.Text
        GridCol3 = txtLayoutCol3.Text
        GridCol4 = txtLayoutCol4.Text
        logLevel = cmbLogLevel.SelectedIndex
        ' DirGaltero is cleared on every save, whatever the form shows.
        DirGaltero = ""
        If chkkeyboard.Checked = True Then
            showKeyboard = "1"
        Else
            showKeyboard = ""
        End If

        ' SalvaConfig is called only after every global above has been assigned.
        SalvaConfig(DesignApplicationPath)
        MsgBox(Globali.Tag("ID_MSGIMCF016"))
    End Sub

    Private Sub SetDefault()
        ' Answering No leaves every control unchanged.
        If MsgBox(Globali.Tag("ID_MSGIMCF017"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical) = MsgBoxResult.No Then Exit Sub
        txtDBHost.Text = ".\sqlexpress"
        txtDBName.Text = "Galtero"
        txtDBUser.Text = "sa"
        txtDBPassword.Text = "YOUR_DB_PASSWORD"
        txtGalteroUrl.Text = "http://localhost/galtero"
        txtLayoutR1.Text = "12"
        txtLayoutR2.Text = "4"
        txtLayoutR3.Text = "73"
        txtLayoutR4.Text = "11"
        txtLayoutCol1.Text = "2"
        txtLayoutCol2.Text = "69"
        txtLayoutCol3.Text = "27"
        txtLayoutCol4.Text = "2"
        cmbLogLevel.SelectedIndex = "0"
        chkkeyboard.Checked = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        SetDefault()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        SalvaParametri()
        Me.Close()
    End Sub

    Function IsValidIP(ByVal Data As String) As Boolean
        If Trim(Data) = "" Then Return False
        Dim IsValid As Regex
        Dim IsMatch As Match
        ' Four dot-separated octets of at most three digits, each in the range 0-255. Blank input returns False.
        IsValid = New Regex("^((25[0-5]|2[0-4][0-9]|[01]?[0-9]?[0-9])\.){3}(25[0-5]|2[0-4][0-9]|[01]?[0-9]?[0-9])$")
        IsMatch = IsValid.Match(Data)
        If IsMatch.Success = True Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

End Class
