''' <summary>
''' Holds the program's settings as shared module-level strings and moves them to and from a one-row
''' XML file named config.xml in a given folder. ApriConfig loads the file into these fields. When
''' the file is absent, it first builds one from the ResetConfig defaults through SalvaConfig, and
''' on any read error it falls back to those defaults. SalvaConfig writes every field except
''' DirGaltero as a column of that same row. Numbers such as grid sizes and RefreshRate stay as
''' text, so whoever uses them must convert them.
''' </summary>
Module AppSettings

    ''' <summary>
    ''' ApriConfig always makes this value end with "/", so code that reads it after loading can
    ''' append a relative path directly.
    ''' </summary>
    Public miaGaltero As String = ""

    Public miaDB As String = ""
    Public miaDBName As String = ""
    Public miaDBUser As String = ""
    Public miaDBPassword As String = ""
    Public miaDBVersion As String = ""

    Public WebCamUrl As String = ""
    Public WebCamLabel As String = ""
    Public WebCamImageWidth As String = ""
    Public WebCamImageHeight As String = ""

    Public GridRow1 As String = ""
    Public GridRow2 As String = ""
    Public GridRow3 As String = ""
    Public GridRow4 As String = ""
    Public GridCol1 As String = ""
    Public GridCol2 As String = ""
    Public GridCol3 As String = ""
    Public GridCol4 As String = ""

    Public LogLevel As String = ""
    Public RefreshRate As String = ""
    Public ShowKeyBoard As String = ""
    Public OpenDoorTagId As String = ""

    ''' <summary>
    ''' These three and OpenDoorTagId are not set by ResetConfig, so after a reset they keep these
    ''' initial values or whatever was last loaded.
    ''' </summary>
    Public Thumb_ShowLabels As String = "0"
    Public Thumb_LabelsBackgroundColorRGB As String = "255,255,255"

    Public Control_ShowLabel As String = "0"

    Public DirGaltero As String = ""

    ''' <summary>
    ''' Writes one row of table "Configurazione" and does nothing if the folder is missing.
    ''' OpenDoorTagId and Control_ShowLabel have their own columns, so a save keeps them in the
    ''' file.
    ''' </summary>
    Public Sub SalvaConfig(ByVal Percorso As String)
        ' A missing folder ends the call quietly, and no file is created.
        If Not System.IO.Directory.Exists(Percorso) Then
            Exit Sub
        End If
        Dim ds As New Data.DataSet
        ds.Tables.Add("Configurazione")
        ds.Tables(0).Columns.Add("DBHost")
        ds.Tables(0).Columns.Add("DBName")
        ds.Tables(0).Columns.Add("DBUser")
        ds.Tables(0).Columns.Add("DBPassword")
        ds.Tables(0).Columns.Add("DBVersion")
        ds.Tables(0).Columns.Add("GalteroUrl")
        ds.Tables(0).Columns.Add("WebCamUrl")
        ds.Tables(0).Columns.Add("WebCamLabel")
        ds.Tables(0).Columns.Add("WebCamImageHeight")
        ds.Tables(0).Columns.Add("WebCamImageWidth")
        ds.Tables(0).Columns.Add("GridRow1")
        ds.Tables(0).Columns.Add("GridRow2")
        ds.Tables(0).Columns.Add("GridRow3")
        ds.Tables(0).Columns.Add("GridRow4")
        ds.Tables(0).Columns.Add("GridCol1")
        ds.Tables(0).Columns.Add("GridCol2")
        ds.Tables(0).Columns.Add("GridCol3")
        ds.Tables(0).Columns.Add("GridCol4")
        ds.Tables(0).Columns.Add("LogLevel")
        ds.Tables(0).Columns.Add("RefreshRate")
        ds.Tables(0).Columns.Add("ShowKeyBoard")
        ds.Tables(0).Columns.Add("Thumb_ShowLabels")
        ds.Tables(0).Columns.Add("Thumb_LabelsBackgroundColorRGB")
        ds.Tables(0).Columns.Add("OpenDoorTagId")
        ds.Tables(0).Columns.Add("Control_ShowLabel")
        Dim dr As Data.DataRow
        ' NewRow gives a row with the columns above. Every value is stored as text, and Rows.Add
        ' then makes the table hold exactly one row.
        dr = ds.Tables(0).NewRow
        dr.Item("DBHost") = miaDB
        dr.Item("DBName") = miaDBName
        dr.Item("DBUser") = miaDBUser
        dr.Item("DBPassword") = miaDBPassword
        dr.Item("DBVersion") = miaDBVersion
        dr.Item("GalteroUrl") = miaGaltero
        dr.Item("WebCamUrl") = WebCamUrl
        dr.Item("WebCamLabel") = WebCamLabel
        dr.Item("WebCamImageHeight") = WebCamImageHeight
        dr.Item("WebCamImageWidth") = WebCamImageWidth
        dr.Item("GridRow1") = GridRow1
        dr.Item("GridRow2") = GridRow2
        dr.Item("GridRow3") = GridRow3
        dr.Item("GridRow4") = GridRow4
        dr.Item("GridCol1") = GridCol1
        dr.Item("GridCol2") = GridCol2
        dr.Item("GridCol3") = GridCol3
        dr.Item("GridCol4") = GridCol4
        dr.Item("LogLevel") = LogLevel
        dr.Item("RefreshRate") = RefreshRate
        dr.Item("ShowKeyBoard") = ShowKeyBoard
        dr.Item("Thumb_ShowLabels") = Thumb_ShowLabels
        dr.Item("Thumb_LabelsBackgroundColorRGB") = Thumb_LabelsBackgroundColorRGB
        dr.Item("OpenDoorTagId") = OpenDoorTagId
        dr.Item("Control_ShowLabel") = Control_ShowLabel
        ds.Tables(0).Rows.Add(dr)
        ' WriteXml replaces any existing config.xml, so the file always ends up with exactly this
        ' one row. The path is joined with a backslash, so Percorso should not already end with
        ' one.
        ds.WriteXml(Percorso & "\config.xml")
    End Sub

    Public Sub ApriConfig(ByVal Percorso As String)
        Dim ds As New Data.DataSet
        Try
            ' As in SalvaConfig, a missing folder leaves every field as it was.
            If Not System.IO.Directory.Exists(Percorso) Then
                Exit Sub
            End If
            If Not System.IO.File.Exists(Percorso & "\config.xml") Then
                ' Resets the fields and then writes them out, so the ReadXml below reads back the
                ' defaults it has just saved.
                ResetConfig()
                SalvaConfig(Percorso)
                MsgBox("Attenzione:File configurazione inesistente.Generato file con parametri di default", MsgBoxStyle.Exclamation)
            End If
            ds.ReadXml(Percorso & "\config.xml")
            ' Only the first row is read. An empty file, or one without a table, throws here and
            ' goes to the outer Catch, which falls back to the defaults.
            Dim dr As Data.DataRow = ds.Tables(0).Rows(0)
            miaDB = CType(dr.Item("DBHost"), String)
            miaDBName = CType(dr.Item("DBName"), String)
            miaDBUser = CType(dr.Item("DBUser"), String)
            miaDBPassword = CType(dr.Item("DBPassword"), String)
            miaDBVersion = CType(dr.Item("DBVersion"), String)
            miaGaltero = CType(dr.Item("GalteroUrl"), String)
            If Not miaGaltero.EndsWith("/") Then
                miaGaltero = miaGaltero & "/"
            End If
            WebCamUrl = CType(dr.Item("WebCamUrl"), String)
            WebCamLabel = CType(dr.Item("WebCamLabel"), String)
            WebCamImageHeight = CType(dr.Item("WebCamImageHeight"), String)
            WebCamImageWidth = CType(dr.Item("WebCamImageWidth"), String)
            GridRow1 = CType(dr.Item("GridRow1"), String)
            GridRow2 = CType(dr.Item("GridRow2"), String)
            GridRow3 = CType(dr.Item("GridRow3"), String)
            GridRow4 = CType(dr.Item("GridRow4"), String)
            GridCol1 = CType(dr.Item("GridCol1"), String)
            GridCol2 = CType(dr.Item("GridCol2"), String)
            GridCol3 = CType(dr.Item("GridCol3"), String)
            GridCol4 = CType(dr.Item("GridCol4"), String)
            LogLevel = CType(dr.Item("LogLevel"), String)
            RefreshRate = CType(dr.Item("RefreshRate"), String)
            ShowKeyBoard = CType(dr.Item("ShowKeyBoard"), String)
            ' Each optional column is read in its own Try, so an older file without it keeps the
            ' current value and loading goes on. A missing required column above instead aborts
            ' the whole load.
            Try
                OpenDoorTagId = CType(dr.Item("OpenDoorTagId"), String)
            Catch exp As Exception

            End Try
            Try
                Thumb_ShowLabels = CType(dr.Item("Thumb_ShowLabels"), String)
            Catch exp As Exception

            End Try
            Try
                Thumb_LabelsBackgroundColorRGB = CType(dr.Item("Thumb_LabelsBackgroundColorRGB"), String)
            Catch exp As Exception

            End Try
            Try
                Control_ShowLabel = CType(dr.Item("Control_ShowLabel"), String)
            Catch exp As Exception

            End Try
        Catch ex As Exception
            ' Fields assigned before the failure are then overwritten, so a failed load never
            ' leaves a mix of file values and defaults, apart from the four fields ResetConfig
            ' leaves alone.
            MsgBox("Errore in apertura parametri: " & ex.Message & vbCrLf & "Verranno utilizzati i parametri di default")
            ResetConfig()
        End Try
    End Sub

    Public Sub ResetConfig()
        miaDB = ".\sqlexpress"
        miaDBName = "Galtero"
        miaDBUser = "sa"
        miaDBPassword = "<DB_PASSWORD>"
        miaDBVersion = "1.3.0"
        miaGaltero = "http://localhost/galtero/"

        WebCamUrl = ""
        WebCamLabel = ""
        WebCamImageWidth = ""
        WebCamImageHeight = ""
        ' The row heights 12+4+80+4 and the column widths 2+69+27+2 each add up to 100.
        GridRow1 = "12"
        GridRow2 = "4"
        GridRow3 = "80"
        GridRow4 = "4"
        GridCol1 = "2"
        GridCol2 = "69"
        GridCol3 = "27"
        GridCol4 = "2"

        LogLevel = "0"
        ' Kept as text, like the other settings.
        RefreshRate = "5000"
        ShowKeyBoard = ""

    End Sub

End Module
