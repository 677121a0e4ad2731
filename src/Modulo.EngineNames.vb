''' <summary>
''' The names under which the other files reach the global engine and the translation.
''' </summary>
Partial Module Modulo
    ''' <summary>The program's name in the main window's title.</summary>
    Public ConfBTN As String = window_caption
    Public FlagConnected As Boolean
    Public DBEstarted As Boolean
    Public VersioneDB As String

    Public Delegate Sub DelegateAbilitaMenu()
    Public Delegate Sub DelegateImpostaTitoloForm()
    Public Delegate Sub DelegateSetExtraGlobalSettings()

    ''' <summary>
    ''' After an import: the installation keeps an id (iid) of its own; one is given when the
    ''' imported project has none. "" when done, else the error.
    ''' </summary>
    Public Function impostaIDCoperative() As String
        Try
            Dim cmd = cu.GetCommand()
            cmd.CommandText = "insert into Tbl_Parameters (PAR, VAL) select 'iid', @iid from RDB$DATABASE " &
                              "where not exists (select 1 from Tbl_Parameters where PAR = 'iid')"
            cmd.Parameters.AddWithValue("@iid", DateTime.Now.ToString("yyyyMMddHHmmss"))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Return ex.Message
        End Try
        Return ""
    End Function

    ''' <summary>The global engine: cu, Db and cDB are one variable.</summary>
    Public Property cu As OmniconDBE.DBEngine
        Get
            Return cDB
        End Get
        Set(ByVal value As OmniconDBE.DBEngine)
            cDB = value
        End Set
    End Property

    Public Property Db As OmniconDBE.DBEngine
        Get
            Return cDB
        End Get
        Set(ByVal value As OmniconDBE.DBEngine)
            cDB = value
        End Set
    End Property

    Public Function dd(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function ML(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function _d(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function GetMessage(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function MSGDEV(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function CDBText(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function dic(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function cmn(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function Tag(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function ReadDbNODBNull(ByVal Valore As Object, Optional ByVal ValoreDefault As String = "") As String
        Return NullToString(Valore, ValoreDefault)
    End Function
End Module
