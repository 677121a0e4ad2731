''' <summary>
''' Classe di gestione dei parametri di configurazione
''' </summary>
Public Class Parameters
    ''' <summary>
    ''' WHERE clause naming the loaded row; Salva issues an UPDATE when it is set and an INSERT
    ''' otherwise.
    ''' </summary>
    Private filtro As String = ""
    ''' <summary>
    ''' Name given to the constructor; only SalvaInsertOfUpdate uses it, and it ignores Parametro.
    ''' </summary>
    Private ParamName As String = ""
    Const ColParametro = "PAR"
    Const ColValore = "VAL"

    Public Sub New()

    End Sub

    Public Sub New(ByVal Param As String)
        filtro = " WHERE PAR = '" & SqlTesto(Param) & "'"
        ParamName = Param
        Carica()
    End Sub

    Private pParametro As String
    Private pValore As String

    Public Property Parametro() As String
        Get
            Return pParametro
        End Get
        Set(ByVal Value As String)
            pParametro = Value
        End Set
    End Property

    Public Property Valore() As String
        Get
            Return pValore
        End Get
        Set(ByVal Value As String)
            pValore = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles single quotes so the text fits inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil; Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function SqlTesto(ByVal Testo As String) As String
        If Testo Is Nothing Then Return ""
        Return Testo.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Only the first returned row is read; with no match the properties keep their previous
    ''' values.
    ''' </summary>
    Public Sub Carica()
        Dim tmpQuery As String = "SELECT * FROM TBL_PARAMETERS" & filtro
        Dim ds As New DataSet()
        cu.readQuery(tmpQuery, ds)
        If ds.Tables(0).Rows.Count > 0 Then
            LeggiDaRiga(ds.Tables(0).Rows(0))
        End If
    End Sub

    Public Sub LeggiDaRiga(ByVal dr As DataRow)
        Parametro = dr(ColParametro).ToString
        Valore = dr(ColValore).ToString
        If Parametro <> "" Then
            ' Pointing the filter at the row just read makes a later Salva update that row instead
            ' of inserting a new one.
            filtro = " WHERE PAR = '" & SqlTesto(Parametro) & "'"
        End If
    End Sub

    Public Sub Salva()
        Dim tmpQuery As String

        If filtro <> "" Then
            ' PAR is rewritten too, but the WHERE still names the row as it was loaded, so a
            ' changed Parametro renames that row.
            tmpQuery = "UPDATE TBL_PARAMETERS SET " & _
                        "PAR='" & SqlTesto(Parametro) & "', " & _
                        "VAL='" & SqlTesto(Valore) & "' " & filtro
        Else
            tmpQuery = "INSERT INTO TBL_PARAMETERS (" & _
                            "PAR, " & _
                            "VAL" & _
                            ") VALUES ('" & _
                            SqlTesto(Parametro) & "','" & _
                            SqlTesto(Valore) & "')"
        End If
        cu.execQuery(tmpQuery)
    End Sub

    Public Sub SalvaInsertOfUpdate()
        ' HAVING COUNT(*) = 0 makes the select yield one row only when no PAR matches, so a blank
        ' row is inserted at most once before the UPDATE fills VAL.
        cu.execQuery("INSERT INTO TBL_PARAMETERS " & _
                 "(PAR, VAL) " & _
                 "SELECT '" & SqlTesto(ParamName) & "', '' " & _
                 "FROM TBL_PARAMETERS " & _
                 "WHERE PAR = '" & SqlTesto(ParamName) & "' " & _
                 "HAVING COUNT(*) = 0")
        cu.execQuery("UPDATE TBL_PARAMETERS " & _
                  "SET VAL='" & SqlTesto(Valore) & "' " & _
                  "WHERE PAR = '" & SqlTesto(ParamName) & "'")
    End Sub
End Class
