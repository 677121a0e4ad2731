''' <summary>
''' Tags of a Vivaldi/GIOVE control (command 30, tag type VG): the tags of the Vivaldi drivers
''' (driver type 50) to check. Tags holds the list to load and, after OK, the new one, e.g.
''' "12;13;" for tags 12 and 13.
''' </summary>
Public Class TagVG
    Inherits Form

    Public Tags As String
    Private ds As New DataSet
    Private TD As TagDescription

    Friend WithEvents lstTags As New CheckedListBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents Button1 As New Button

    Public Sub New(ByVal Tags As String)
        Me.Tags = Tags
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(404, 300)
        lstTags.SetBounds(12, 12, 380, 240)
        lstTags.CheckOnClick = True
        btnOK.SetBounds(236, 264, 75, 26)
        Button1.SetBounds(317, 264, 75, 26)
        Controls.AddRange(New Control() {lstTags, btnOK, Button1})
    End Sub

    Private Sub TagVG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
        TD = New TagDescription
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where tbl_driverdesc.drivertype = '50'", ds)
        Dim scelti() As String = Split(Tags, ";")
        For Each r As DataRow In ds.Tables(0).Rows
            lstTags.Items.Add(TD.TagDescriptionByID(r("id")), Array.IndexOf(scelti, r("id").ToString) >= 0)
        Next
        Me.Text = dd("ID_TIPCMD30")
        btnOK.Text = dd("ID_MSGTAP0007")
        Button1.Text = dd("ID_MSGTAP0005")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If lstTags.CheckedItems.Count = 0 Then
            MsgBox(dd("ID_MSGTGEN002"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        Tags = ""
        For Each s As String In lstTags.CheckedItems
            Tags &= TD.TagIDByDescription(s) & ";"
        Next
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
