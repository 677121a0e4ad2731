''' <summary>
''' Plain data holders describe schema modules with their items, buttons and sensors, database
''' modules, associations between the two, and tag and panel records. InimDatabase keeps keypads,
''' areas, sensors and living keypads in lists. It reads integer bitmasks, where bit n (counting
''' from the least significant) maps to index n of a list. Areas must be filled in before AttivaAree
''' or IsEnabledSensor is called, because those methods index Aree directly.
''' </summary>
Public Class VlpSchemaModule
    Public Name As String = ""
    Public Build As List(Of String)
    Public Enabled As Boolean = False
    Public Description As String = ""
    Public Items As New List(Of VlpSchemaItem)
End Class

Public Class DBModuli
    Public Items As New List(Of DBModulo)
End Class

Public Class Inserimenti
    Public IdPunto As String = ""
    Public Descrizione As String = ""
    Public Indirizzo As String = ""
    Public NumContatto As String = ""
    Public Tipo As String = ""
    Public Sensori As New List(Of String)
End Class

Public Class VlpSchemaItem
    Public Type As VLPSCHEMA_ITEMTYPES

    Public BitNumber As Integer

    Public MemoryNameAddress As Integer
    Public MemoryNameLength As Integer

    Public TagType As String = ""

    Public PushButtons As New List(Of VlpSchemaButton)

    Public Sensors As New List(Of VlpSensorItem)

End Class

Public Class VlpSchemaButton
    Public MemoryAddress As Integer
    Public MemoryAddressLength As Integer

    Public MemoryBitNumber As Integer
    Public MemoryBitNumberLength As Integer
End Class


Public Class VlpSensorItem
    Public MemoryAddress As Integer
    Public MemoryAddressLength As Integer

End Class

Public Class DBModulo
    Public Build As String = ""
    Public Address As String = "00"
    Public Type As String = ""

    Public Serial As String = "0000"

    Public Locked As Boolean = False
    Public Zone As String = "0"
    Public Caption As String = ""
    Public Memory As String = ""
    Public Snapshot As String = ""

    ''' <summary>
    ''' Returns -1 for a blank address, otherwise parses it as hex: "1A" gives 26, and the default
    ''' "00" gives 0. The value is parsed as Long and then narrowed by CInt, so hex above the
    ''' Integer range throws OverflowException. Non-hex text throws FormatException.
    ''' </summary>
    Public Function AddressInt() As Integer
        If Address.Trim = "" Then Return -1

        Return CInt(Long.Parse(Address, Globalization.NumberStyles.HexNumber))
    End Function
End Class

Public Class DatiAssociazione
    Public modulo As New DBModulo
    Public moduloSchema As New VlpSchemaModule

    ''' <summary>
    ''' Both start at -1, the same value AddressInt gives for a blank address.
    ''' </summary>
    Public Address As Integer = -1
    Public BitNum As Integer = -1
End Class

Public Class ModuloVlp

End Class

Public Class InimDatabase
    Public Tags As New InimTagPresenti

    Public Tastiere As New List(Of InimTastiera)
    Public Aree As New List(Of InimArea)
    Public Sensori As New List(Of InimSensore)
    Public TastiereLiving As New List(Of InimLivingTastiera)
    Public TastierePresentiDecVal As Integer = 0
    Public Sub New()
        Tags = New InimTagPresenti
    End Sub

    ''' <summary>
    ''' Only the four lists are emptied; Tags and TastierePresentiDecVal keep their values.
    ''' </summary>
    Public Sub ClearAll()
        Tastiere.Clear()
        Aree.Clear()
        Sensori.Clear()
        TastiereLiving.Clear()
    End Sub


    ''' <summary>
    ''' Linear search that returns the first sensor with a matching Progressivo, or Nothing when
    ''' none matches.
    ''' </summary>
    Public Function GetSensorByProgressivo(progr As Integer) As InimSensore
        For Each sensore In Sensori
            If sensore.Progressivo = progr Then Return sensore
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Walks the binary string from its last character, so character i maps to bit cnt. For
    ''' example, 5 becomes "101", which sets Aree(0) and Aree(2). Areas are only ever set to active,
    ''' never cleared. Aree must hold an entry for every set bit, or ArgumentOutOfRangeException is
    ''' thrown. A negative value gives a 32-digit string.
    ''' </summary>
    Public Sub AttivaAree(decVal As Integer)
        Dim str As String = Convert.ToString(decVal, 2)
        Dim cnt = 0
        For i = str.Length - 1 To 0 Step -1
            If str(i) = "1" Then
                Aree(cnt).Attivo = True
            End If
            cnt += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when bit pos of decVal is set. For 6 ("110"), pos 1 gives True and pos 0
    ''' gives False. A pos beyond the highest bit gives False.
    ''' </summary>
    Public Function IsEnabledInDecimalValue(decVal As Integer, pos As Integer) As Boolean
        Dim str As String = Convert.ToString(decVal, 2)
        Dim cnt = 0
        For i = str.Length - 1 To 0 Step -1
            If str(i) = "1" And cnt = pos Then
                Return True
            End If
            cnt += 1
        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns True as soon as a set bit n of decVal has Aree(n) active. AndAlso means Aree is
    ''' indexed only for set bits. For example, 4 checks only Aree(2).
    ''' </summary>
    Public Function IsEnabledSensor(decVal As Integer, idxSens As Integer) As Boolean
        Dim str As String = Convert.ToString(decVal, 2)
        Dim cnt = 0
        For i = str.Length - 1 To 0 Step -1
            If str(i) = "1" AndAlso Aree(cnt).Attivo = True Then
                Return True
            End If
            cnt += 1
        Next

        Return False
    End Function

    ''' <summary>
    ''' Counts sensors whose Attivo flag is set; an empty list gives 0.
    ''' </summary>
    Public Function NumeroSensoriAttivi() As Integer
        Dim ret As Integer = 0
        For Each s In Sensori
            If s.Attivo Then ret += 1
        Next
        Return ret
    End Function

End Class

Public Class InimArea
    Public Descrizione As String = "Area"
    Public NumeroSerie As Integer = 0
    Public Progressivo As Integer = 0
    Public Attivo As Boolean = False
    Public IdTag As String = ""
End Class

Public Class InimSensoreDescrizione
    Public Dato As Integer
    Public Descrizione As String
End Class

Public Class InimLivingTastiera
    Public Progressivo As Integer = 0
    Public AreePresentiDecVal As Integer = 0
End Class

Public Class InimSensore
    Public Descrizione As String = "Sensor"
    Public NumeroSerie As Integer = 0
    Public Progressivo As Integer = 0
    Public NumeroZona As Integer = 0
    Public Attivo As Boolean = False
    Public IdTag As String = ""
    Public Dato As Integer = 0
    Public TipoTerminale As Integer = 0
    Public ProgressivoParent As Integer = -1
End Class

Public Class InimTastiera
    Public Descrizione As String = "Pad"
    Public NumeroSerie As Integer = 0
    Public Progressivo As Integer = 0
    Public Attivo As Boolean = False
End Class

Public Class InimTag
    Public id As String = ""
    Public desc As String = ""
    Public slaveid As String = ""
    Public addr As String = ""
    Public type As String = ""
End Class
