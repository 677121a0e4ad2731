Option Explicit On 

Imports System.Security.Cryptography
Imports System.IO
Imports System.Data
Imports System.Management

Namespace DBECryptography
''' <summary>
''' Shared helpers that save a DataSet as Rijndael-encrypted XML, open such files again as a
''' decrypting stream, encrypt or decrypt whole files, and compare hardware identifiers with values
''' from a license. Every cipher here uses the same key, IV and zero padding, and a file is only
''' readable again when both sides match.
''' </summary>
Public Class Cryptographer
    ''' <summary>
    ''' Chunk size of 1 MiB that the two XML writers use when copying the serialized XML into the
    ''' cipher.
    ''' </summary>
    Private Const bufferSize As Int32 = 1024 * 1024

    ''' <summary>
    ''' Serializes the data only, with no schema, into memory first, then copies it in chunks
    ''' through the encryptor into the file; FileMode.Create truncates any existing file, and
    ''' ReadXml later has to infer the schema.
    ''' </summary>
    Public Shared Sub WriteXml(ByVal dataset As DataSet, ByVal filename As String)
        Dim rj As New RijndaelManaged
        ' Zero padding fills the last 16-byte block with zero bytes and adds nothing when the
        ' length is already a multiple of 16, so a 100-byte XML becomes 112 bytes on disk and
        ' decrypts with 12 trailing zeros.
        rj.Padding = PaddingMode.Zeros
        Dim key As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim IV As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
        Dim ms As MemoryStream = New MemoryStream()
        dataset.WriteXml(ms)
        ' Rewind after writing; otherwise Read returns 0 at the end of the stream, readTotal never
        ' grows and the loop never ends.
        ms.Position = 0
        Dim cs As New CryptoStream(fs, rj.CreateEncryptor(key, IV), CryptoStreamMode.Write)
        Dim buffer As Byte() = New Byte(bufferSize - 1) {}
        Dim read As Int32 = 0, readTotal As Int32 = 0
        ' CInt throws OverflowException if the serialized XML is larger than Int32.MaxValue bytes.
        Dim length As Int32 = CInt(ms.Length)
        ' With 2.5 MiB of XML the loop reads 1 MiB, 1 MiB and then 0.5 MiB before readTotal
        ' reaches length.
        While readTotal < length
            read = ms.Read(buffer, 0, bufferSize)
            cs.Write(buffer, 0, read)
            readTotal += read
        End While
        ' Writes the padded last block before the streams are closed.
        cs.FlushFinalBlock()
        ' Closing the CryptoStream also closes fs, so the later fs.Close has nothing left to do.
        cs.Close()
        ms.Close()
        fs.Close()
        buffer = Nothing
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Same steps as WriteXml, except that XmlWriteMode.WriteSchema embeds the schema, so ReadXml
    ''' restores column types instead of inferring them.
    ''' </summary>
    Public Shared Sub WriteXmlSchema(ByVal dataset As DataSet, ByVal filename As String)
        Dim rj As New RijndaelManaged
        rj.Padding = PaddingMode.Zeros
        Dim key As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim IV As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
        Dim ms As MemoryStream = New MemoryStream()
        dataset.WriteXml(ms, XmlWriteMode.WriteSchema)
        ms.Position = 0
        Dim cs As New CryptoStream(fs, rj.CreateEncryptor(key, IV), CryptoStreamMode.Write)
        Dim buffer As Byte() = New Byte(bufferSize - 1) {}
        Dim read As Int32 = 0, readTotal As Int32 = 0
        Dim length As Int32 = CInt(ms.Length)
        While readTotal < length
            read = ms.Read(buffer, 0, bufferSize)
            cs.Write(buffer, 0, read)
            readTotal += read
        End While
        cs.FlushFinalBlock()
        cs.Close()
        ms.Close()
        fs.Close()
        buffer = Nothing
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Queries WMI Win32_LogicalDisk for the drive's serial and returns any failure as text
    ''' starting with "ERROR: " instead of throwing, so callers must check that prefix.
    ''' </summary>
    Public Shared Function GetVolumeSerialNumber(ByVal DriveLetter As String) As String
        Try
            ' Both "C:\" and "C" become "C", while "C:" stays unchanged and produces the device id
            ' "C::", which makes the query fail.
            DriveLetter = DriveLetter.Replace(":\", "")
            Dim disk As ManagementObject = New ManagementObject("win32_logicaldisk.deviceid=""" & DriveLetter & ":""")
            disk.Get()
            Return disk("VolumeSerialNumber").ToString
        Catch ex As Exception
            Return "ERROR: " & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Returns a lazy decrypting stream over the opened file; the caller owns it, and closing it
    ''' also closes the file.
    ''' </summary>
    Public Shared Function GetStream(ByVal filename As String) As Stream
        Dim rj As New RijndaelManaged
        rj.Padding = PaddingMode.Zeros
        Dim key As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim IV As Byte() = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
        Dim fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
        Dim cs As New CryptoStream(fs, rj.CreateDecryptor(key, IV), CryptoStreamMode.Read)
        Return cs
    End Function
    ''' <summary>
    ''' Returns an empty string on success, or otherwise a message prefixed with "Reading License:
    ''' "; the ByRef dataset is replaced by a new DataSet only after the file is found to exist.
    ''' </summary>
    Public Shared Function ReadXml(ByRef dataset As DataSet, ByVal filename As String) As String
        Try
            If Not File.Exists(filename) Then
                Return "Reading License: License file not found"
            End If
            Dim stream As Stream = GetStream(filename)
            dataset = New DataSet
            dataset.ReadXml(stream)
            stream.Close()
            GC.Collect()
            Return ""
        Catch ex As Exception
            Return "Reading License: " & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Passes when the motherboard id from clsComputerInfo equals LicMB, or when LicMB is exactly
    ''' the asterisk literal; any other mismatch returns the Italian rejection message.
    ''' </summary>
    Public Shared Function ValidateMB(ByVal LicMB As String) As String
        Dim strcmpmb As String = "************"
        Dim clm As New clsComputerInfo
        Dim str_retmb As String = ""
        str_retmb = clm.GetMotherBoardID()
        If (str_retmb <> LicMB) Then
            If LicMB = strcmpmb Then
                Return ""
            Else
                Return "Licenza non valida per questo dispositivo"
            End If
        End If
        Return ""
    End Function
    Public Shared Function ValidateMB2(ByVal LicMB As String) As String
        Dim str_computer_info As String = ""
        Dim strcmpmb As String = "************"
        Dim clm As New clsComputerInfo
        Dim str_retmb As String = ""
        str_retmb = clm.GetMotherBoardID()
        ' The license value must equal the motherboard id joined directly to the serial of drive
        ' "C", with no separator.
        str_computer_info &= str_retmb
        str_computer_info &= clm.GetVolumeSerial("C")

        ' Rejects only when the joined value differs from LicMB and also differs from the asterisk
        ' literal.
        If (str_computer_info <> LicMB) AndAlso (str_computer_info <> "************") Then
            Return "Licenza non valida per questo dispositivo"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The action is matched case-insensitively; any other value leaves crypto as Nothing, so a
    ''' non-empty input fails on the first Write, while an empty input yields an empty output.
    ''' </summary>
    Public Shared Sub EncryptFile(ByVal filein As String, ByVal fileout As String, ByVal action As String)
        Dim crypto As CryptoStream = Nothing
        Dim frd As System.IO.FileStream = Nothing
        Dim fwr As System.IO.FileStream = Nothing
        Try
            Dim buffer() As Byte
            Dim key As Byte()
            Dim IV As Byte()
            Try
                Dim rj As New RijndaelManaged
                rj.Padding = PaddingMode.Zeros
                key = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
                IV = {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

                frd = New System.IO.FileStream(filein, FileMode.Open, FileAccess.Read)
                fwr = New System.IO.FileStream(fileout, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
                ' OpenOrCreate keeps the old contents, so truncating here stops a shorter output
                ' from leaving stale bytes at its end.
                fwr.SetLength(0)

                Dim len As Integer
                ' Allocates 4097 bytes, but each read uses only the first 4096.
                buffer = New Byte(4096) {}
                Dim totlen As Long = 0
                Dim fs As Long
                rj = New RijndaelManaged
                rj.Padding = PaddingMode.Zeros
                fs = frd.Length
                Select Case UCase(action)
                    Case "ENCRYPT"
                        crypto = New CryptoStream(fwr, rj.CreateEncryptor(key, IV), CryptoStreamMode.Write)
                    Case "DECRYPT"
                        ' The decryptor runs in write mode, and the zero padding is not removed,
                        ' so a decrypted file keeps the trailing zeros added at encryption.
                        crypto = New CryptoStream(fwr, rj.CreateDecryptor(key, IV), CryptoStreamMode.Write)
                End Select
                While (totlen < fs)
                    'Read data from file to write into the cryptostream
                    len = frd.Read(buffer, 0, 4096)
                    'Encrypt it to the output ouput file
                    crypto.Write(buffer, 0, len)
                    totlen += len
                End While
                If crypto IsNot Nothing Then crypto.FlushFinalBlock()

            Catch oException As Exception
                ' Logs the error and rethrows it unchanged; the Finally block then closes the
                ' crypto stream (and with it fwr) before frd.
                Console.WriteLine("errore: " & oException.Message)
                Throw
            End Try
        Finally


            If crypto IsNot Nothing Then crypto.Close()
            If frd IsNot Nothing Then frd.Close()
            If fwr IsNot Nothing Then fwr.Close()
        End Try

    End Sub
End Class
End Namespace
