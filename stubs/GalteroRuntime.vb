' Stand-in for the Galtero runtime server (the web side of the home-automation runtime, reached at
' http://<host>/galtero/), which commands the Z-Wave controller of another machine. It listens on
' 127.0.0.1 on a free port (Host gives "127.0.0.1:port" for the connection setting), serves the
' node list of remfcn.php?ft=zwcfg and the real-time values of rt.dat from its fields, and records
' every service command sent through remfcn.php?ft=srvcmd as "tag:command".
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Namespace Galtero
    Public Class RuntimeServer
        Implements IDisposable

        ''' <summary>The answer to remfcn.php?ft=zwcfg: &lt;root&gt;&lt;node id=".." type=".."/&gt;...&lt;/root&gt;.</summary>
        Public NodiXml As String = "<root></root>"
        ''' <summary>The answer to rt.dat: {"rt":{"TAG":"value",...}}.</summary>
        Public RtJson As String = "{""rt"":{}}"
        Private ReadOnly comandiRicevuti As New List(Of String)
        Private ReadOnly listener As TcpListener

        Public Sub New()
            listener = New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            Dim t As New Thread(AddressOf Ascolta)
            t.IsBackground = True
            t.Start()
        End Sub

        Public ReadOnly Property Host As String
            Get
                Return "127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Public ReadOnly Property Comandi As List(Of String)
            Get
                SyncLock comandiRicevuti
                    Return New List(Of String)(comandiRicevuti)
                End SyncLock
            End Get
        End Property

        Private Sub Ascolta()
            Try
                Do
                    Using client As TcpClient = listener.AcceptTcpClient()
                        Rispondi(client.GetStream())
                    End Using
                Loop
            Catch ex As Exception
                ' The listener was stopped.
            End Try
        End Sub

        Private Sub Rispondi(ByVal stream As NetworkStream)
            Dim reader As New IO.StreamReader(stream)
            Dim richiesta As String = reader.ReadLine()
            Do
                Dim riga As String = reader.ReadLine()
                If riga Is Nothing OrElse riga = "" Then Exit Do
            Loop
            Dim url As String = richiesta.Split(" "c)(1)
            Dim percorso As String = url.Split("?"c)(0)
            Dim query As New Dictionary(Of String, String)
            If url.Contains("?") Then
                For Each coppia As String In url.Substring(url.IndexOf("?"c) + 1).Split("&"c)
                    Dim kv() As String = coppia.Split({"="c}, 2)
                    query(kv(0)) = If(kv.Length > 1, Uri.UnescapeDataString(kv(1).Replace("+", " ")), "")
                Next
            End If
            Dim stato As String = "200 OK"
            Dim corpo As String = ""
            If percorso = "/galtero/rt.dat" Then
                corpo = RtJson
            ElseIf percorso = "/galtero/remfcn.php" AndAlso query.ContainsKey("ft") AndAlso query("ft") = "zwcfg" Then
                corpo = NodiXml
            ElseIf percorso = "/galtero/remfcn.php" AndAlso query.ContainsKey("ft") AndAlso query("ft") = "srvcmd" Then
                SyncLock comandiRicevuti
                    comandiRicevuti.Add(query("tag") & ":" & query("cmd"))
                End SyncLock
                corpo = "OK"
            Else
                stato = "404 Not Found"
            End If
            Dim dati() As Byte = Text.Encoding.UTF8.GetBytes(corpo)
            Dim testa() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & stato & vbCrLf & "Content-Type: text/plain; charset=utf-8" & vbCrLf & "Content-Length: " & dati.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(testa, 0, testa.Length)
            stream.Write(dati, 0, dati.Length)
            stream.Flush()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
        End Sub
    End Class
End Namespace
