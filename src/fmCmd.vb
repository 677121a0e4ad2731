Imports System.Net

''' <summary>
''' Sends service commands to a driver. The runtime server of the connected host writes the command
''' into the driver's service tag; the callers pass the command already URL-encoded.
''' </summary>
Public Class fmCmd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An unreachable server throws, and the caller decides what to show.
    ''' </summary>
    Public Sub SendServiceCmd(ByVal cmd As String, ByVal serviceTag As String)
        Dim client As New WebClient
        client.DownloadString("http://" & ImpostazioniCorrenti.ConnHost & "/galtero/remfcn.php?ft=srvcmd&tag=" & System.Web.HttpUtility.UrlEncode(serviceTag) & "&cmd=" & cmd)
    End Sub
End Class
