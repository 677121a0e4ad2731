''' <summary>
''' Plain holder of four string fields, each starting as an empty string.
''' </summary>
Public Class VlbTag

    Public id As String = ""
    Public desc As String = ""
    Public slaveid As String = ""
    Public addr As String = ""
End Class
