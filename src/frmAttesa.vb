''' <summary>
''' The small window the map editor shows while it saves (Label1 holds the message).
''' </summary>
Public Class frmAttesa
    Inherits Form

    Friend WithEvents Label1 As New Label

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(300, 60)
        Label1.SetBounds(12, 12, 276, 36)
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Controls.Add(Label1)
    End Sub
End Class
