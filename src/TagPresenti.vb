''' <summary>
''' The tags already in the database for an import, looked up by slave id and address.
''' </summary>
Public Class VlbTagPresenti
    Public items As New List(Of VlbTag)

    ''' <summary>An empty tag (id "") when no tag has that slave id and address.</summary>
    Public Function CercaTag(ByVal slaveid As String, ByVal addr As String) As VlbTag
        Return If(items.Find(Function(t) t.slaveid = slaveid AndAlso t.addr = addr), New VlbTag)
    End Function
End Class

Public Class InimTagPresenti
    Public items As New List(Of InimTag)

    Public Function CercaTag(ByVal slaveid As String, ByVal addr As String) As InimTag
        Return If(items.Find(Function(t) t.slaveid = slaveid AndAlso t.addr = addr), New InimTag)
    End Function
End Class
