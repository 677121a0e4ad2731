''' <summary>
''' The names under which Drivers and Punti reach members of the global module.
''' </summary>
Partial Module Modulo

    'Modi di funzionamento (Drivers): nessun codice li imposta, restano al primo valore
    Public Enum OperatingModes
        HMI = 0
    End Enum

    Public Enum PlantModes
        PLCSCADA_SCS = 1
    End Enum

    Public operatingMode As OperatingModes
    Public plantMode As PlantModes

    'Titolo dei messaggi: il nome del programma
    Public ReadOnly Property Moduloapplicazione As String
        Get
            Return ConfBTN
        End Get
    End Property

    Public ReadOnly Property MaxProcess As Integer
        Get
            Return MaxDrivers
        End Get
    End Property

    Public Function Escape(ByVal Param As String) As String
        Return FormattaStringaSql(Param)
    End Function

    Public Function MKT(ByVal Valore As Object, Optional ByVal ValoreDefault As String = "") As String
        Return NullToString(Valore, ValoreDefault)
    End Function

    Public Function TypeConv(ByVal Valore As Object, Optional ByVal ValoreDefault As String = "") As String
        Return NullToString(Valore, ValoreDefault)
    End Function

    ''' <summary>
    ''' Punti saves its tags and then this, in the same transaction. The database holds no extra
    ''' script parameters of tags, so there is nothing more to write.
    ''' </summary>
    Public Sub Save_TagParamExtScript()
    End Sub
End Module
