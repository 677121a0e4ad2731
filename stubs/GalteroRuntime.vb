' Stand-in for the Galtero runtime server (the web side of the home-automation runtime, reached at
' http://<host>/galtero/), which commands the Z-Wave controller of another machine. It listens on
' 127.0.0.1 (on the port given, or a free one; Host gives "127.0.0.1:port" for the connection
' setting), serves the node list of remfcn.php?ft=zwcfg (also its page, /galtero/, that Tools > View
' in browser opens) and the real-time values of rt.dat, and
' records every service command sent through remfcn.php?ft=srvcmd as "tag:command".
' Both are read from the file of nodes at each request: a line "<id> <type>" a node, a line
' "<id>.<parameter> <value>" a configuration parameter of a node. rt.dat gives, for each service
' tag that sent a command, the parameters of the file as changed by the commands
' "PSET node|parameter|value|size" of that tag.
' Run as a program (stubs/galtero-runtime), Main serves http://127.0.0.1:<port>/galtero/ with the
' nodes of the file it is given and prints the commands it receives.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Linq

Namespace Galtero
    Public Class RuntimeServer
        Implements IDisposable

        Private ReadOnly fileNodi As String
        Private ReadOnly comandiRicevuti As New List(Of String)
        ' Service tag -> "node.parameter" -> value, from the PSET commands.
        Private ReadOnly parametri As New Dictionary(Of String, Dictionary(Of String, String))
        Private ReadOnly listener As TcpListener

        Public Sub New(ByVal fileNodi As String, Optional ByVal porta As Integer = 0)
            Me.fileNodi = fileNodi
            listener = New TcpListener(IPAddress.Loopback, porta)
            listener.Start()
            Dim t As New Thread(AddressOf Ascolta)
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>galtero-runtime FILE [PORT]: serves the nodes of FILE on 127.0.0.1:PORT (80).</summary>
        Public Shared Sub Main(ByVal args() As String)
            Dim server As New RuntimeServer(args(0), If(args.Length > 1, CInt(args(1)), 80))
            Console.WriteLine("Galtero runtime stand-in on http://" & server.Host & "/galtero/, nodes from " & args(0))
            Thread.Sleep(Timeout.Infinite)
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
                        Try
                            Rispondi(client.GetStream())
                        Catch ex As IO.IOException
                            ' A missing nodes file or a dropped connection ends only this request.
                            Console.WriteLine("error " & ex.Message)
                        End Try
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
                corpo = ValoriRt()
            ElseIf percorso = "/galtero/" OrElse percorso = "/galtero/remfcn.php" AndAlso query.ContainsKey("ft") AndAlso query("ft") = "zwcfg" Then
                corpo = LeggiNodi()
            ElseIf percorso = "/galtero/remfcn.php" AndAlso query.ContainsKey("ft") AndAlso query("ft") = "srvcmd" Then
                Registra(query("tag"), query("cmd"))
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

        ' The lines of the file as (first word, rest).
        Private Function Righe() As IEnumerable(Of String())
            Return IO.File.ReadAllLines(fileNodi).Select(Function(r) r.Trim().Split({" "c}, 2)).Where(Function(c) c(0) <> "")
        End Function

        ' The answer to remfcn.php?ft=zwcfg: <root><node id=".." type=".."/>...</root>.
        Private Function LeggiNodi() As String
            Dim root As New Xml.Linq.XElement("root")
            For Each campi In Righe().Where(Function(c) Not c(0).Contains("."))
                root.Add(New Xml.Linq.XElement("node", New Xml.Linq.XAttribute("id", campi(0)), New Xml.Linq.XAttribute("type", If(campi.Length > 1, campi(1).Trim(), ""))))
            Next
            Return root.ToString()
        End Function

        Private Sub Registra(ByVal tag As String, ByVal cmd As String)
            SyncLock comandiRicevuti
                comandiRicevuti.Add(tag & ":" & cmd)
                Console.WriteLine("command " & tag & ":" & cmd)
                If Not parametri.ContainsKey(tag) Then parametri(tag) = New Dictionary(Of String, String)
                If cmd.StartsWith("PSET ") Then
                    Dim p() As String = cmd.Substring(5).Split("|"c)
                    parametri(tag)(p(0) & "." & p(1)) = p(2)
                End If
            End SyncLock
        End Sub

        ' The answer to rt.dat: {"rt":{"TAG":"node.112.1.parameter$value*...",...}}.
        Private Function ValoriRt() As String
            Dim dalFile = Righe().Where(Function(c) c(0).Contains(".") AndAlso c.Length > 1).ToList()
            SyncLock comandiRicevuti
                Return "{""rt"":{" & String.Join(",", parametri.Select(Function(t)
                    Dim valori As New Dictionary(Of String, String)
                    For Each c In dalFile
                        valori(c(0)) = c(1).Trim()
                    Next
                    For Each v In t.Value
                        valori(v.Key) = v.Value
                    Next
                    Return """" & t.Key & """:""" & String.Join("*", valori.Select(Function(v) v.Key.Replace(".", ".112.1.") & "$" & v.Value)) & """"
                End Function)) & "}}"
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            listener.Stop()
        End Sub
    End Class
End Namespace
