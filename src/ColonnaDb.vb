''' <summary>
''' Pairs a column name with its value stored as text.
''' </summary>
Public Structure ColonnaDb
    Public Nome As String
    Public Valore As String

    Public Sub New(ByVal cNome As String, ByVal cValore As Object)
        Nome = cNome
        ' A Nothing value throws NullReferenceException here.
        Valore = cValore.ToString
    End Sub
End Structure
