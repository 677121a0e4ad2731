''' <summary>
''' Dialog for choosing a browser executable: loading shows the BrowserPath setting in the text box,
''' Browse replaces that text with an .exe picked in a file dialog, and OK or Cancel only set
''' DialogResult and close, saving nothing here.
''' </summary>
Public Class SelectBrowser

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
      Me.Close()
    End Sub

    Private Sub SelectBrowser_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

      txtBrowserPath.Text = GetSettingPar("BrowserPath", "")

    End Sub

    Private Sub btnBrowse_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
      ' The file dialog starts from the stored setting, with "c:\" as the default, not from
      ' whatever is typed in the text box.
      OpenFileDialog1.FileName = GetSettingPar("BrowserPath", "c:\")
      OpenFileDialog1.DefaultExt = "exe"
      OpenFileDialog1.Filter = "Exe files (*.exe) | *.exe"
      OpenFileDialog1.FilterIndex = 0
      If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' Cancelling the file dialog leaves the previous path untouched.
        txtBrowserPath.Text = OpenFileDialog1.FileName
      End If
    End Sub

End Class
