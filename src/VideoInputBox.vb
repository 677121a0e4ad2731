''' <summary>
''' Edits one string, Valore, that describes an image source: a file name, a network camera URL
''' ending in "tipo=galileo", a recorder reference "IDOMDVR;&lt;id&gt;", or a device string built
''' from a database row. The constructor stores the incoming value. The Load handler fills the type
''' and channel lists from two device queries, then parses Valore back into the controls. The OK
''' handler rebuilds Valore in the same formats, so a value written by OK opens again with the same
''' type and channel. The type combo decides which controls are enabled, both on load and whenever
''' the user changes it.
''' </summary>
Public Class VideoInputBox
    'Dichiarazione delle costanti che mi
    'consentono di ritornare un valore
    'sulla funzione InputBox.
#Region "Costanti di ritorno"
    ''' <summary>
    ''' In/out value of the dialog. The constructor sets it, Load may reset it to "" when it cannot
    ''' be matched, OK rewrites it and Cancel empties it.
    ''' </summary>
    Public Valore As String
    Public numero As String
    Public tipo As String
    ''' <summary>
    ''' Maps a key to the ArrayList of channel strings for that key. The type-change handler and
    ''' Load copy the right list back into cmbCanale. Load adds both keys with Hashtable.Add, which
    ''' throws on an existing key, so Load can run only once per instance.
    ''' </summary>
    Public AvailableChoices As New Collections.Hashtable
    ''' <summary>
    ''' Holds the family-3 device rows. Their "id" column supplies the extra cmbTipo entries and the
    ''' lookups in Load and OK.
    ''' </summary>
    Private dstipo As New DataSet
    Private dsdvr As New DataSet
    ''' <summary>
    ''' Serves both as the visible cmbTipo entry and as the AvailableChoices key. Every branch
    ''' compares SelectedItem against this same text.
    ''' </summary>
    Private DvrDesc As String = "GalteRo DVR"

#End Region

    ''' <summary>
    ''' Lists must be filled before any SelectedItem is set, because a combo can only select an item
    ''' it already holds. Setting cmbTipo.SelectedItem also raises cmbTipo_SelectedIndexChanged, and
    ''' the block after the labels then overrides its enable states.
    ''' </summary>
    Private Sub MyInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ar() As String
        cmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTipo.Items.Add(GetMessage("ID_MSGMYB0005"))
        cmbTipo.Items.Add(GetMessage("ID_MSGMYB0011"))
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault


        Dim sStatement As String
        AvailableChoices.Add("ComelitDVR", New ArrayList)
        ' Each channel 1 to 32 is stored as a string, both in the combo and in the fixed list, so
        ' it can be restored after a type switch.
        For idx As Integer = 1 To 32
            cmbCanale.Items.Add(idx.ToString)
            CType(AvailableChoices("ComelitDVR"), ArrayList).Add(idx.ToString)
        Next
        cmbCanale.DropDownStyle = ComboBoxStyle.DropDownList
        cmbCanale.Enabled = False

        sStatement = "select drv.id as drvid, dev.id as id, dev.IpAddress, drv.DriverType, dev.Field01, dev.Field02, dev.Field03 " & _
               "from tbl_devices dev, tbl_Driverdesc drv " & _
               "where(drv.ID = dev.driverID) " & _
               "and drv.DriverType in (select DriverType from tbl_DriverType where DriverFamily = 3)"

        cu.readQuery(sStatement, dstipo)

        ' Each device id is appended after the two fixed message entries, so the fixed entries
        ' stay at indexes 0 and 1.
        For Each dr As DataRow In dstipo.Tables(0).Rows
            cmbTipo.Items.Add(dr("id"))
        Next

        sStatement = "select drv.id as drvid, dev.id as id, dev.IpAddress, drv.DriverType, dev.Field01, dev.Field02, dev.Field03 " & _
               "from tbl_devices dev, tbl_Driverdesc drv " & _
               "where(drv.ID = dev.driverID) " & _
               "and drv.DriverType in (select DriverType from tbl_DriverType where DriverFamily = 5)"
        ' The family-5 rows go to dsdvr, so dstipo keeps the family-3 rows that the lookup further
        ' down and btnOk_Click search; the recorder branch of btnOk_Click searches dsdvr.
        dsdvr.Clear()
        cu.readQuery(sStatement, dsdvr)
        ' The recorder entry exists only when at least one family-5 row came back. That is why the
        ' two-part case below also checks Contains(DvrDesc).
        If dsdvr.Tables(0).Rows.Count > 0 Then
            cmbTipo.Items.Add(DvrDesc)
            AvailableChoices.Add(DvrDesc, New ArrayList)
            For Each dr As DataRow In dsdvr.Tables(0).Rows
                cmbCanale.Items.Clear()
                cmbCanale.Items.Add(dr("id"))
                CType(AvailableChoices(DvrDesc), ArrayList).Add(dr("id"))
            Next
        End If

        ' Valore's shape selects the type. Nothing means image. "tipo=galileo" means network
        ' camera. Otherwise the number of ";" parts decides: 1 is an image file, 2 is
        ' "IDOMDVR;<id>" (looked up as a device string when no recorder is listed), and more is a
        ' device string whose first part is its id.
        If Valore Is Nothing Then
            Valore = ""
            cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005")

        ElseIf Valore.IndexOf("tipo=galileo") >= 0 Then
            cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0011")
        Else
            ar = Split(Valore, ";")
            If ar.Length = 1 Then
                cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005")
            ElseIf ar.Length = 2 AndAlso cmbTipo.Items.Contains(DvrDesc) Then
                cmbTipo.SelectedItem = DvrDesc
            Else
                Dim found As Boolean = False
                For Each dr As DataRow In dstipo.Tables(0).Rows
                    ' ar(0) is the device id written first by OK. If no row matches, the value is
                    ' dropped and the ID_MSGMYB0005 entry is shown instead.
                    If ar(0) = dr("id") Then
                        cmbTipo.SelectedItem = dr("id")
                        found = True
                        Exit For
                    End If
                Next
                If Not found Then
                    Valore = ""
                    cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005")
                End If
            End If

        End If

        btnOk.Text = GetMessage("ID_MSGMYB0001")
        btnCancel.Text = GetMessage("ID_MSGMYB0002")
        Me.Text = GetMessage("ID_MSGMYB0004")
        Label2.Text = GetMessage("ID_MSGMYB0008")
        Label4.Text = GetMessage("ID_MSGMYB0009")
        Label3.Text = GetMessage("ID_MSGMYB0010")
        labUser.Text = GetMessage("ID_MSGMYB0012")
        labPassword.Text = GetMessage("ID_MSGMYB0013")
        txtUser.Enabled = False
        txtPassword.Enabled = False
        ' Refresh starts at the first item. A refreshsec parameter in a camera URL can replace it
        ' further down.
        cmbRefresh.Enabled = False
        cmbRefresh.SelectedIndex = 0

        If cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005") Then
            cmbCanale.Enabled = False
            txtImgFileName.Enabled = True
            txtImgFileName.Text = Valore.ToString
        ElseIf cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0011") Then
            cmbCanale.Enabled = True
            txtImgFileName.Enabled = True
            txtUser.Enabled = True
            txtPassword.Enabled = True
            cmbRefresh.Enabled = True
            Label3.Text = GetMessage("ID_MSGMYB0014")
            ' The list is refilled with strings so that a URL parameter such as "camera=3" matches
            ' the item "3".
            cmbCanale.Items.Clear()
            For idx As Integer = 1 To 32
                cmbCanale.Items.Add(idx.ToString)
            Next
            Try
                Dim prima() As String = Valore.ToString.Split("?")
                Dim str() As String
                Dim stra() As String
                If prima.Length > 1 Then
                    str = prima(0).Split("/")
                    If str.Length > 2 Then
                        If str(2).IndexOf("@") >= 0 Then
                            stra = str(2).Split("@")
                            txtImgFileName.Text = stra(1)
                            If stra(0).IndexOf(":") >= 0 Then
                                txtUser.Text = stra(0).Split(":")(0)
                                txtPassword.Text = stra(0).Split(":")(1)
                            Else
                                txtUser.Text = ""
                                txtPassword.Text = ""
                            End If
                        Else
                            txtImgFileName.Text = str(2)
                            txtUser.Text = ""
                            txtPassword.Text = ""
                        End If
                    End If
                    ' Only the camera and refreshsec parameters are read, with their names
                    ' compared case-insensitively. Parts without "=" are skipped.
                    For Each strParam As String In prima(1).Split("&")
                        If strParam.IndexOf("=") >= 0 Then
                            stra = strParam.Split("=")
                            If stra(0).ToLower = "camera" Then
                                cmbCanale.SelectedItem = stra(1)
                            End If
                            If stra(0).ToLower = "refreshsec" Then
                                cmbRefresh.SelectedItem = stra(1)
                            End If
                        End If
                    Next
                Else
                    txtImgFileName.Text = ""
                End If
            Catch ex As Exception
                txtImgFileName.Text = ""
            End Try
        ElseIf cmbTipo.SelectedItem = DvrDesc Then
            cmbCanale.Items.Clear()
            For Each strItem As String In CType(AvailableChoices(DvrDesc), ArrayList)
                cmbCanale.Items.Add(strItem)
            Next
            cmbCanale.Enabled = True
            ' ar(1) is the recorder id taken from "IDOMDVR;<id>".
            cmbCanale.SelectedItem = ar(1).ToString
            txtImgFileName.Enabled = False
        Else
            cmbCanale.Items.Clear()
            For Each strItem As String In CType(AvailableChoices("ComelitDVR"), ArrayList)
                cmbCanale.Items.Add(strItem)
            Next
            cmbCanale.Enabled = True
            ' ar(2) is the channel, the third part of the device string that OK writes.
            cmbCanale.SelectedItem = ar(2).ToString
            txtImgFileName.Enabled = False
        End If
        ' With LicUseWebcam (licence) at 0 the dialog is view-only. OK stays disabled, so only Cancel closes it.
        If LicUseWebcam = 0 Then
            cmbCanale.Enabled = False
            txtImgFileName.Enabled = False
            cmbTipo.Enabled = False
            btnOk.Enabled = False
        End If
    End Sub

    'Usando la funzione InputBox su un 
    'form possiamo valorizzare il seguenti 
    'campi
    Public Sub New(ByVal Titolo As String, ByVal TestoPrompt As String, _
                    ByVal ValoreDefault As String)

        InitializeComponent()

        ' Load later replaces Me.Text with message ID_MSGMYB0004, so Titolo shows only until the
        ' form loads.
        Valore = ValoreDefault
        Me.Text = Titolo
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005") Then
            Valore = txtImgFileName.Text
        ElseIf cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0011") Then
            ' Exit Sub leaves the dialog open so the user can correct the channel or host.
            If cmbCanale.SelectedItem Is Nothing Then
                MessageBox.Show(GetMessage("ID_MSGMYB0015"), "!", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            If txtImgFileName.Text.Trim = "" Then
                MessageBox.Show(GetMessage("ID_MSGMYB0016"), "!", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            ' The "user:password@" prefix is added only when a user name is given. A password
            ' without a user is left out.
            Dim userstr As Object = ""

            If txtUser.Text.Trim <> "" Then
                userstr = txtUser.Text & ":" & txtPassword.Text & "@"
            End If
            Valore = "http://" & userstr & txtImgFileName.Text & "/axis-cgi/jpg/image.cgi?resolution=480x360&compression=50&camera=" & cmbCanale.SelectedItem.ToString & "&refreshsec=" & cmbRefresh.SelectedItem.ToString & "&tipo=galileo"
        ElseIf cmbTipo.SelectedItem = DvrDesc Then
            Dim bFound As Boolean = False
            For Each dr As DataRow In dsdvr.Tables(0).Rows
                If cmbCanale.SelectedItem = dr("id") Then
                    Valore = "IDOMDVR;" & dr("id").ToString
                    bFound = True
                    Exit For
                End If
            Next
            ' With no matching recorder row the dialog still closes with OK, and the caller
            ' receives an empty Valore.
            If Not bFound Then
                Valore = ""
                cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005")
            End If
        Else
            Dim bFound As Boolean = False
            For Each dr As DataRow In dstipo.Tables(0).Rows
                If cmbTipo.SelectedItem = dr("id") Then
                    ' Example: id 7, IpAddress "H", channel "3" and Field03 "x" give
                    ' "7;H;3;7_H_3.x". Load splits this on ";" and reads the id at index 0 and the
                    ' channel at index 2.
                    Valore = dr("id").ToString & ";" & dr("IpAddress").ToString & ";" & cmbCanale.SelectedItem & ";" & dr("id").ToString & "_" & dr("IpAddress").ToString & "_" & cmbCanale.SelectedItem & "." & dr("Field03")
                    bFound = True
                    Exit For
                End If
            Next
            If Not bFound Then
                Valore = ""
                cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005")
            End If
        End If
        ' DialogResult is set before Close so the caller sees OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Valore is cleared so that a caller reading it after Cancel gets "" rather than the
        ' original value.
        Valore = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' The controls used only by the network camera entry are reset first. Only that branch
        ' turns them back on.
        txtUser.Enabled = False
        txtPassword.Enabled = False
        cmbRefresh.Enabled = False
        Label3.Text = GetMessage("ID_MSGMYB0010")
        Try
            If cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0005") Then
                cmbCanale.Enabled = False
                txtImgFileName.Enabled = True
            ElseIf cmbTipo.SelectedItem = GetMessage("ID_MSGMYB0011") Then
                cmbCanale.Enabled = True
                cmbCanale.Items.Clear()
                For idx As Integer = 1 To 32
                    cmbCanale.Items.Add(idx)
                Next
                txtUser.Enabled = True
                txtPassword.Enabled = True
                Label3.Text = GetMessage("ID_MSGMYB0014")
                cmbRefresh.Enabled = True
            ElseIf cmbTipo.SelectedItem = DvrDesc Then
                cmbCanale.Items.Clear()
                For Each strItem As String In CType(AvailableChoices(DvrDesc), ArrayList)
                    cmbCanale.Items.Add(strItem)
                Next
                cmbCanale.Enabled = True
                txtImgFileName.Enabled = False
            Else
                ' Every other entry is a device id, and these use the fixed 1 to 32 channel list.
                cmbCanale.Items.Clear()
                For Each strItem As String In CType(AvailableChoices("ComelitDVR"), ArrayList)
                    cmbCanale.Items.Add(strItem)
                Next
                cmbCanale.Enabled = True
                txtImgFileName.Enabled = False
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
