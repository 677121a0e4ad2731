' Stand-in for Windows' regedit.exe, which the Telldus import runs as "regedit /E file key" to export
' one registry key. It writes that key's values from this machine's registry (Mono keeps one) in
' regedit's export format: a [key] line, then one "name"="value" (or "name"=dword:n) line per value.
Imports Microsoft.Win32

Module Regedit
    Function Main(ByVal args() As String) As Integer
        If args.Length < 3 OrElse args(0).ToUpper() <> "/E" Then Return 1
        Dim nome As String = args(2)
        Dim radice As String = nome.Split("\"c)(0).ToUpper()
        Dim root As RegistryKey = If(radice = "HKEY_CURRENT_USER", Registry.CurrentUser, Registry.LocalMachine)
        Dim k As RegistryKey = root.OpenSubKey(nome.Substring(nome.IndexOf("\"c) + 1))
        If k Is Nothing Then Return 1
        Dim testo As New Text.StringBuilder("REGEDIT4" & vbCrLf & vbCrLf & "[" & nome & "]" & vbCrLf)
        For Each v As String In k.GetValueNames()
            Dim valore As Object = k.GetValue(v)
            testo.Append(If(v = "", "@", """" & v & """") & "=")
            If TypeOf valore Is Integer Then
                testo.Append("dword:" & CInt(valore).ToString("x8") & vbCrLf)
            Else
                testo.Append("""" & valore.ToString().Replace("\", "\\").Replace("""", "\""") & """" & vbCrLf)
            End If
        Next
        IO.File.WriteAllText(args(1), testo.ToString())
        Return 0
    End Function
End Module
