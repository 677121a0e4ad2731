''' <summary>
''' Data classes for a device schema and a list of devices to insert. WDBSchema keys devices by
''' integer. Each device lists the model strings it matches and has input, output and scenario
''' settings. GetDispositivo finds a device by one of its models.
''' </summary>
Public Class WDBDeviceToInsert

    Public Inserts As New List(Of WDBDeviceToInsertInfo)


End Class

Public Class WDBSchema
    Public Dispositivi As New Dictionary(Of Integer, WDBDispositivo)

    ''' <summary>
    ''' The loop does not stop at the first hit. If several devices list the model, the last match
    ''' in dictionary enumeration order is returned; if none match, the result is Nothing.
    ''' </summary>
    Public Function GetDispositivo(ByVal modello As String) As WDBDispositivo
        Dim risultato As WDBDispositivo = Nothing
        For Each devItem As KeyValuePair(Of Integer, WDBDispositivo) In Dispositivi
            For Each s As String In devItem.Value.Modelli
                If s = modello Then
                    risultato = devItem.Value
                End If
            Next
        Next
        Return risultato
    End Function
End Class

Public Class WDBDispositivo
    Public Modelli() As String
    Public FixedType As String = ""
    Public HybridType As String = ""
    Public Ingressi As New WDBIngresso
    Public Uscite As New WDBUscita
    Public Scenari As New WDBScenario

End Class

Public Class WDBDeviceToInsertInfo
    Public Indirizzo As String = ""
    Public IO As String = ""
    Public Nome As String = ""
    Public Tipo As String = ""
    Public PrefissoTipo As String = ""
    Public GruppiAppartenenza As New List(Of String)

    ''' <summary>
    ''' The output type is kept as the string "0" by default, not as a number.
    ''' </summary>
    Public TipoUscita As String = "0"
End Class
Public Class WDBIngresso
    Public tagname As String = ""
    Public type As String = ""
    Public UseGroup As String = "0"
    Public tagnameNumber As String = "numeroIngresso"
End Class
Public Class WDBUscita
    Public tagname As String = ""
    Public type As String = ""
    Public UseGroup As String = "0"
    Public tagnameNumber As String = "numeroUscita"
End Class
Public Class WDBScenario
    Public tagname As String = ""
    Public type As String = ""
    Public UseGroup As String = "0"
    Public tagnameNumber As String = "numeroScenario"
End Class
