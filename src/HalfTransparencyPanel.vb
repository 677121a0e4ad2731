''' <summary>
''' A panel painted with a half-transparent colour over what lies behind it (alpha 0-255).
''' </summary>
Public Class HalfTransparencyPanel
    Inherits Panel

    Public Sub New(ByVal alpha As Integer, ByVal color As Color)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        BackColor = Color.FromArgb(alpha, color)
    End Sub
End Class
