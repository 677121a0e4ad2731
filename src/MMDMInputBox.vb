''' <summary>
''' Dialog for choosing one device and typing an audio directory, returned to the caller through
''' Valore as "directory;DriverID". The constructor stores the incoming Valore. Load then lists the
''' devices from Tbl_Devices whose driver type is '19' in the combo and builds lookups from combo
''' text to DriverID and back. It splits the incoming Valore to restore both fields. OK rebuilds
''' Valore in the same format and Cancel empties it, so the caller reads Valore once the dialog has
''' closed.
''' </summary>
Public Class MMDMInputBox
    Public Valore As String
    Public numero As String
    Public tipo As String

    ''' <summary>
    ''' Maps each combo entry, such as "5 - Mixer", to its DriverID. RevDriverName is the reverse
    ''' map; if several devices share a DriverID, the last row read wins.
    ''' </summary>
    Private DriverName As Hashtable
    Private RevDriverName As Hashtable

    Private Sub MyInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load graphic style
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault

        DriverName = New Hashtable
        RevDriverName = New Hashtable

        cmbDevice.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDevice.Enabled = True

        Dim valoreparametro() As String
        Dim valoreCombo As String = ""
        Dim res As DataSet
        Dim strSql As String = "select dev.ID, dev.Description, dev.DriverID from Tbl_Devices dev, Tbl_DriverDesc dr " & _
            "where dev.DriverID = dr.ID and dr.DriverType in ('19')"

        res = New DataSet
        cu.readQuery(strSql, res)
        Dim dr As DataRow
        For Each dr In res.Tables(0).Rows
            valoreCombo = dr("ID") & " - " & dr("Description")
            cmbDevice.Items.Add(valoreCombo)
            DriverName(valoreCombo) = dr("DriverID")
            RevDriverName(dr("DriverID")) = valoreCombo
        Next

        If Valore Is Nothing Then
            Valore = ""
        Else
            ' For example, "dir;12" restores "dir" and selects the device with DriverID 12. Any
            ' other number of parts leaves both fields empty.
            valoreparametro = Split(Valore, ";")
            If valoreparametro.Length = 2 Then
                If RevDriverName.ContainsKey(valoreparametro(1)) Then
                    cmbDevice.SelectedItem = RevDriverName(valoreparametro(1))
                End If
                txtDefAudioDir.Text = valoreparametro(0).ToString
            End If
        End If

        btnOk.Text = dd("ID_MSGMYB0001")
        btnCancel.Text = dd("ID_MSGMYB0002")

        Me.Text = dd("ID_MSGMYB0006")

        Return
    End Sub

    Public Sub New(ByVal Titolo As String, ByVal TestoPrompt As String, ByVal ValoreDefault As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Valore = ValoreDefault
        Text = Titolo
        Return
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' A device must be chosen, because the DriverName lookup below needs a combo entry as its
        ' key.
        If cmbDevice.SelectedItem Is Nothing Then
            Dim msg As String = dd("ID_MSGMYB0007")
            MsgBox(msg, MsgBoxStyle.Exclamation)
            Return
        End If

        Valore = txtDefAudioDir.Text.ToString & ";" & DriverName(cmbDevice.SelectedItem).ToString

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        Return
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' An empty Valore tells the caller that nothing was chosen.
        Valore = ""
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
        Return
    End Sub
End Class
