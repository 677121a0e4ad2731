''' <summary>
''' The modal window shown by WaitStart while a background job runs: the message, a busy
''' picture and the OK button shown at the end.
''' </summary>
Public Class WaitForm
    Inherits Form

    Friend WithEvents labMessage As New Label
    Friend WithEvents imgLoading As New PictureBox
    Friend WithEvents btOk As New Button

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(360, 156)
        labMessage.SetBounds(12, 12, 336, 60)
        imgLoading.SetBounds(164, 76, 32, 32)
        imgLoading.BackColor = Color.SteelBlue
        btOk.SetBounds(142, 118, 76, 26)
        btOk.Text = "OK"
        Controls.AddRange(New Control() {labMessage, imgLoading, btOk})
    End Sub

    ''' <summary>The busy picture goes when the OK button comes, at the end of the job.</summary>
    Private Sub btOk_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btOk.VisibleChanged
        imgLoading.Visible = Not btOk.Visible
    End Sub

    Private Sub btOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btOk.Click
        Hide()
    End Sub

    ''' <summary>
    ''' Ends the wait. Shown modally, it is closed (it stays reusable): Mono gives the other
    ''' windows back only when a dialog closes.
    ''' </summary>
    Public Shadows Sub Hide()
        If Modal Then Close() Else MyBase.Hide()
    End Sub
End Class
