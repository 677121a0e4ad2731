''' <summary>
''' ? > About: the program's name and version.
''' </summary>
Public Class AboutBox1
    Inherits Form

    Friend WithEvents labNome As New Label
    Friend WithEvents labVersione As New Label
    Friend WithEvents btOk As New Button

    Public Sub New()
        Text = window_caption
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 110)
        labNome.SetBounds(12, 12, 276, 20)
        ' ProductName and Version are read from the assembly's attributes through
        ' My.Application.Info.
        labNome.Text = My.Application.Info.ProductName
        labVersione.SetBounds(12, 40, 276, 20)
        labVersione.Text = My.Application.Info.Version.ToString()
        btOk.SetBounds(112, 74, 76, 26)
        btOk.Text = "OK"
        ' When the dialog is shown with ShowDialog, this DialogResult closes it on click, and
        ' AcceptButton lets Enter do the same.
        btOk.DialogResult = DialogResult.OK
        AcceptButton = btOk
        Controls.AddRange(New Control() {labNome, labVersione, btOk})
    End Sub
End Class
