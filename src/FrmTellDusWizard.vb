' Imports the devices listed under the local machine's Software\Telldus\devices registry key into
' database tables when the user presses Finish. ImportaProgetto runs the import. It first removes
' earlier drivers of type 42. It then inserts one driver row with a unique id and a port of at
' least 9000, and one device row linked to it. Last, it adds one tag row for each registry subkey.
' Each subkey's values are read through ParseRegistryKeys, which exports the key with regedit to a
' temporary file and parses the name="value" lines.
Imports System.IO
Imports Microsoft.Win32
Imports System.Text.RegularExpressions

Public Class FrmTellDusWizard

    Private device As String = ""

    ''' <summary>
    ''' Exports key k with regedit /E and builds a table of value names to values from the exported
    ''' text. Only lines whose value is a quoted string match the pattern, so dword or hex entries
    ''' never reach the table. For the line "house"="A", the entry house maps to A. If an exception
    ''' occurs, it shows a message and returns whatever was collected, which may be empty.
    ''' </summary>
    Function ParseRegistryKeys(ByVal k As String) As Hashtable

        Dim RegistryLocation As String = "ParseRegistryKeys"

        Dim ht As New Hashtable

        Try
            Dim str As String

            Dim tmpFile As Object
            tmpFile = System.IO.Path.GetTempFileName

            str = "regedit /E """ & tmpFile & """ """ & k & """"
            ' The final True makes Shell wait for regedit to exit, so the temp file is fully
            ' written before it is read below.
            Shell(str, AppWinStyle.MinimizedFocus, True)

            Dim sr As StreamReader = File.OpenText(tmpFile)
            ' The text is split on CRLF only, and Trim on each line removes any leftover
            ' whitespace before matching.
            Dim lines() As String = sr.ReadToEnd.Split(New String() {vbCrLf}, StringSplitOptions.None)
            sr.Close()
            File.Delete(tmpFile)

            Dim k2 As Integer
            Dim pattern As String = """(.+)""=""(.+)"""

            For k2 = 0 To lines.Length - 1
                Dim line As String = lines(k2).ToString.Trim
                Dim reg As New Regex(pattern, RegexOptions.Compiled)
                Dim match As Match = reg.Match(line)
                If match.Success Then
                    ' Assigning through the indexer overwrites a repeated name instead of
                    ' throwing, as Hashtable.Add would.
                    ht(match.Groups(1).Value) = match.Groups(2).Value
                End If
            Next k2

        Catch ex As Exception
            MsgBox("Exception: " & ex.Message, MsgBoxStyle.Exclamation)
        End Try

        ParseRegistryKeys = ht

    End Function

    ''' <summary>
    ''' Paints a vertical WhiteSmoke-to-LightGray gradient into a bitmap sized to Panel1 at load
    ''' time and uses it as the panel background. It then sets the label and button texts.
    ''' </summary>
    Private Sub FrmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim backplane As New System.Drawing.Bitmap(CType(Me.SplitContainer1.Panel1.Width, Integer), CType(Me.SplitContainer1.Panel1.Height, Integer))
        Dim g As Graphics
        g = Graphics.FromImage(backplane)
        g.FillRectangle(New System.Drawing.Drawing2D.LinearGradientBrush(Me.SplitContainer1.Panel1.ClientRectangle, Color.WhiteSmoke, Color.LightGray, System.Drawing.Drawing2D.LinearGradientMode.Vertical), Me.SplitContainer1.Panel1.ClientRectangle)
        Me.SplitContainer1.Panel1.BackgroundImage = backplane
        g.Dispose()
        lblTesto1.Text = CStr(dd("ID_MSGIMPE031"))
        lblTesto2.Text = CStr(dd("ID_MSGIMPE032"))
        btFinish.Text = CStr(dd("ID_MSGIMPE029"))
        btCancel.Text = CStr(dd("ID_MSGIMPE030"))
    End Sub
    
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        ImportaProgetto()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, and turns Nothing
    ''' into an empty string. For example, O'Hara becomes O''Hara.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Runs the whole import. A missing Telldus key, a key with no subkeys, or a No answer all skip
    ''' the database work, yet each still falls through to the completion message and closes the
    ''' form. Only an exception keeps the form open.
    ''' </summary>
    Private Sub ImportaProgetto()

        Try
            Dim chiave2 As Microsoft.Win32.RegistryKey
            Dim chiave3 As Microsoft.Win32.RegistryKey
            Dim RegKey As String = "Software\Telldus\devices"
            chiave2 = Registry.LocalMachine.OpenSubKey(RegKey)
            If chiave2 IsNot Nothing AndAlso chiave2.Name <> "" Then

                Dim subkeynames() As String = chiave2.GetSubKeyNames()

                Dim subkeyCount As Integer = subkeynames.Length

                If subkeyCount > 0 Then
                    ' Everything below this confirmation changes the database, including deleting
                    ' the previous type-42 drivers.
                    If MsgBox(dd("ID_MSGIMPE033"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        Dim rv As New DataSet
                        ' Drivertype 42 is the type this import inserts. Every existing driver of
                        ' that type is stopped and deleted with its devices and tags first.
                        If cu.readQuery("select id from tbl_driverdesc where drivertype=" & 42, rv) > 0 Then
                            For Each row As DataRow In rv.Tables(0).Rows
                                cu.stopDriver(CStr(row("id")))
                                DeleteDriverRecursive(CStr(row("id")))
                            Next
                        End If

                        ' The new port is the highest existing port plus one, with a floor of
                        ' 9000. An empty table gives coalesce(null,0)+1 = 1, which is raised to
                        ' 9000. A maximum of 9005 gives 9006.
                        Dim x As Integer = 9000
                        Dim rv3 As New DataSet

                        cu.readQuery("select coalesce(max(port),0)+1 from tbl_driverdesc", rv3)
                        If rv3.Tables.Count > 0 Then
                            ' Guards against a DBNull result before CInt, which would otherwise
                            ' throw and abort the import.
                            If Not IsDBNull(rv3.Tables(0).Rows(0).Item(0)) Then
                                x = CInt(rv3.Tables(0).Rows(0).Item(0))
                            End If
                        End If

                        If x < 9000 Then
                            x = 9000
                        End If


                        Dim driverId As String = "drvtelldus"

                        Dim rv4 As New DataSet

                        ' Appends "1" until no driver row has the candidate id, giving drvtelldus,
                        ' drvtelldus1, drvtelldus11 and so on.
                        While cu.readQuery("select id from tbl_driverdesc where id='" & driverId & "'", rv4) > 0
                            driverId = driverId + "1"
                        End While

                        cu.execQuery("insert into tbl_driverdesc (id,processname,drivertype,ipaddress,port,notactive,manuallystarted,note,loglevel,logdir) values ('" & driverId & "','Driver Telldus'," & 42 & ",'127.0.0.1'," & x & ",0,0,'Automatic Imported',1,'Log')")

                        Dim deviceId As String = "devtelldus"

                        ' Same rule for the device id, which another driver may already use.
                        Dim cmdDev = cu.GetCommand()
                        ' The same command and parameter are reused for every retry, and only the
                        ' parameter's value changes inside the loop.
                        cmdDev.CommandText = "select count(*) from tbl_devices where id=@id"
                        cmdDev.Parameters.AddWithValue("@id", deviceId)
                        While CInt(cmdDev.ExecuteScalar()) > 0
                            deviceId = deviceId + "1"
                            cmdDev.Parameters("@id").Value = deviceId
                        End While

                        ' driverId and deviceId are built from fixed text plus "1"s, so they can
                        ' go into the SQL without SqlText.
                        cu.execQuery("insert into tbl_devices (id,description,driverid,notactive,notes) values ('" & deviceId & "','Device Telldus','" & driverId & "',0,'Automatic Import')")

                        For Each s As String In subkeynames
                            ' Reset for each subkey, so a value absent from one device stays empty.
                            Dim code As String = ""
                            Dim fade As String = ""
                            Dim house As String = ""
                            Dim model As String = ""
                            Dim protocol As String = ""
                            Dim system As String = ""
                            Dim unit As String = ""
                            Dim units As String = ""
                            Dim name As String = ""
                            Dim ssql As Object = ""

                            chiave3 = Registry.LocalMachine.OpenSubKey(RegKey + "\" + s)
                            ' The full HKEY_LOCAL_MACHINE path is passed because regedit /E needs
                            ' the root name written out.
                            Dim objcol2 As Hashtable = ParseRegistryKeys("HKEY_LOCAL_MACHINE\Software\Telldus\devices\" + s)
                            Dim valore2 As String
                            Dim chiave As String
                            For Each chiave In objcol2.Keys
                                valore2 = objcol2.Item(chiave).ToString()
                                ' Names are compared in upper case, so the match ignores case.
                                ' Names not listed are ignored, and a later duplicate overwrites
                                ' an earlier one.
                                Select Case chiave.ToUpper()
                                    Case "CODE"
                                        code = valore2.ToString()
                                    Case "FADE"
                                        fade = valore2.ToString()
                                    Case "HOUSE"
                                        house = valore2.ToString()
                                    Case "MODEL"
                                        model = valore2.ToString()
                                    Case "PROTOCOL"
                                        protocol = valore2.ToString()
                                    Case "SYSTEM"
                                        system = valore2.ToString()
                                    Case "UNIT"
                                        unit = valore2.ToString()
                                    Case "UNITS"
                                        units = valore2.ToString()
                                    Case "NAME"
                                        name = valore2.ToString()
                                End Select

                            Next chiave

                            ' The tag id is TD plus the subkey name, so subkey 3 gives TD3. The
                            ' subkey name is also stored as slaveid. param01 to param08 hold code,
                            ' fade, house, model, protocol, system, unit and units in that order,
                            ' and the raw and engineering ranges are all zero.
                            ssql = "INSERT INTO TBL_TAGS (id,description,address,type,slaveid,id_device,notes,param01,param02,param03,param04,param05,param06,param07,param08,min_raw,max_raw,min_eu,max_eu)"
                            ssql = ssql & " values ("
                            ssql = ssql & "'" + "TD" + SqlText(s) + "'"
                            ssql = ssql & ",'" + SqlText(name) + "'"
                            ssql = ssql & ",'1'"
                            ssql = ssql & ",'DO'"
                            ssql = ssql & ",'" + SqlText(s) + "'"
                            ssql = ssql & ",'" + deviceId + "'"
                            ssql = ssql & ",'Automatic import'"
                            ssql = ssql & ",'" + SqlText(code) + "'"
                            ssql = ssql & ",'" + SqlText(fade) + "'"
                            ssql = ssql & ",'" + SqlText(house) + "'"
                            ssql = ssql & ",'" + SqlText(model) + "'"
                            ssql = ssql & ",'" + SqlText(protocol) + "'"
                            ssql = ssql & ",'" + SqlText(system) + "'"
                            ssql = ssql & ",'" + SqlText(unit) + "'"
                            ssql = ssql & ",'" + SqlText(units) + "'"
                            ssql = ssql & ",0,0,0.0,0.0"
                            ssql = ssql & ")"

                            ' Entries whose protocol is group get no tag.
                            If protocol.ToUpper <> "GROUP" Then
                                cu.execQuery(ssql)
                            End If

                        Next

                    End If
                Else
                    MsgBox(dd("ID_MSGIMPE034"), MsgBoxStyle.Information, "Import Telldus")
                End If

            Else
                MsgBox(dd("ID_MSGIMPE035"), MsgBoxStyle.Critical, "Import Telldus")
            End If

            ' Reached after every branch of the checks above, whether or not anything was
            ' imported.
            MessageBox.Show(CStr(dd("ID_MSGIMPE028")), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()

        Catch ex As Exception

            ' Any exception ends the import at the failing step, so rows already inserted stay in
            ' place. The form is left open.
            MessageBox.Show("Generic Error: " + ex.Message + " " + If(ex.InnerException IsNot Nothing, ex.InnerException.ToString, ""), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub FrmWizard_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    Private Sub FrmWizard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

End Class
