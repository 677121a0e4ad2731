''' <summary>
''' The names under which Parametri, Users, NotificheRegole and VariabiliInterne reach members of
''' the global module.
''' </summary>
Partial Module Modulo

    'Titolo dei messaggi
    Public ReadOnly Property TitoloApp As String
        Get
            Return Moduloapplicazione
        End Get
    End Property

    Public ReadOnly Property gsPrj As String
        Get
            Return Moduloapplicazione
        End Get
    End Property

    Public Function FormattaSQL(ByVal Param As String) As String
        Return FormattaStringaSql(Param)
    End Function

    ''' <summary>
    ''' The value as text without surrounding blanks; Nothing and DBNull give "".
    ''' </summary>
    Public Function strClean(ByVal Valore As Object) As String
        If Valore Is Nothing Then Return ""
        Return Trim(NullToString(Valore))
    End Function
End Module
