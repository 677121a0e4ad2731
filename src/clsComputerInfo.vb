Option Explicit On

Imports System.Security.Cryptography
Imports System.Management

Public Class clsComputerInfo
    ' Take the Win32_processor object from 
    ' WMI and convert it into a readable format.
    Friend Function GetProcessorId() As String
        Dim results As String = String.Empty

        Dim query As New SelectQuery("Win32_processor")
        Dim search As New ManagementObjectSearcher(query)
        Dim info As ManagementObject

        For Each info In search.Get()
            results = info("processorId").ToString()
        Next

        Return results
    End Function

    ' Returns the mac address of the network adapter 
    ' that is ip enabled
    Friend Function GetMACAddress() As String
        Dim mc As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim moc As ManagementObjectCollection = mc.GetInstances()
        Dim macAddress As String = String.Empty

        For Each mo As ManagementObject In moc

            If (macAddress.Equals(String.Empty)) Then
                If CBool(mo("IPEnabled")) = True Then macAddress = mo("MacAddress").ToString()
                mo.Dispose()
            End If

            macAddress = macAddress.Replace(":", String.Empty)

        Next

        Return macAddress
    End Function

    ' Takes a drive letter as a string argument.
    ' Returns the serial number for that drive as a string.
    Friend Function GetVolumeSerial(Optional ByVal strDriveLetter As String = "C") As String
        Dim disk As ManagementObject = New ManagementObject( _
          String.Format("win32_logicaldisk.deviceid=""{0}:""", strDriveLetter))

        disk.Get()

        Return disk("VolumeSerialNumber").ToString()
    End Function

    ' Return a hardware identifier
    Friend Function GetMotherBoardID() As String
        Dim strMotherBoardID As String = String.Empty

        Try
            Dim mbs As ManagementObject

            Dim query As New SelectQuery("Win32_BaseBoard")
            Dim search As New ManagementObjectSearcher(query)


            For Each mbs In search.Get()
                strMotherBoardID = mbs("SerialNumber").ToString()
            Next
            Return strMotherBoardID
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

    Friend Function ValidateMB(ByVal LicMB As String) As String
        Dim str_retmb As String = GetMotherBoardID()
        If (str_retmb <> LicMB) AndAlso (str_retmb <> "************") Then
            Return "Licenza non valida per questo dispositivo"
        End If
        Return ""
    End Function

End Class
