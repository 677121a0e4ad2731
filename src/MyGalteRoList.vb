''' <summary>
''' File > MyGalteRo: the remote systems already used (My.Settings.PreviousHosts); the chosen one
''' is given as Host, with the address of its service as Uri.
''' </summary>
Public Class MyGalteRoList
    Inherits Form

    Friend WithEvents lstHost As New ListBox
    Friend WithEvents btOk As New Button
    Friend WithEvents btAnnulla As New Button

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 220)
        lstHost.SetBounds(12, 12, 276, 160)
        ' PreviousHosts holds the hosts joined by "|". Blank entries are skipped and each kept
        ' entry is trimmed, so "a| |b " lists "a" and "b".
        For Each h As String In My.Settings.PreviousHosts.Split("|"c)
            If h.Trim <> "" Then lstHost.Items.Add(h.Trim)
        Next
        btOk.SetBounds(130, 182, 76, 26)
        btOk.Text = "OK"
        btAnnulla.SetBounds(212, 182, 76, 26)
        btAnnulla.Text = "Cancel"
        btAnnulla.DialogResult = DialogResult.Cancel
        ' Esc and Cancel close with DialogResult.Cancel. OK carries no DialogResult of its own, so
        ' it closes only through btOk_Click.
        CancelButton = btAnnulla
        Controls.AddRange(New Control() {lstHost, btOk, btAnnulla})
    End Sub

    Public ReadOnly Property Host As String
        Get
            ' Nothing while no item is selected.
            Return CStr(lstHost.SelectedItem)
        End Get
    End Property

    Public ReadOnly Property Uri As String
        Get
            ' Built from Host each time it is read, so it follows the current selection.
            Return "http://" & Host & "/galtero/"
        End Get
    End Property

    Private Sub btOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOk.Click, lstHost.DoubleClick
        ' With no selection, OK or a double click leaves the dialog open.
        If lstHost.SelectedItem Is Nothing Then Exit Sub
        DialogResult = DialogResult.OK
    End Sub
End Class
