' Toolstrip renderer that paints separators itself. It fills the separator's whole area with
' MenuBkgColor and draws a 1.5-wide black horizontal line across it. Items that are not
' ToolStripSeparator go to the base renderer.
Imports System.Windows.Forms

Public Class MyRendererToolStrip
    Inherits ToolStripProfessionalRenderer

    ''' <summary>
    ''' Both colours are public, so callers can change them after construction; only MenuBkgColor is
    ''' used when painting.
    ''' </summary>
    Public MenuBkgColor As Color
    Public MenuForeColor As Color

    Public Sub New()
        MenuBkgColor = Color.FromKnownColor(KnownColor.Menu)
        MenuForeColor = Color.Black
    End Sub
#Region "separatori"
    Protected Overrides Sub OnRenderSeparator(ByVal e As System.Windows.Forms.ToolStripSeparatorRenderEventArgs)

        If Not TypeOf e.Item Is ToolStripSeparator Then
            MyBase.OnRenderSeparator(e)
            Exit Sub
        End If

        Dim r As Rectangle = New Rectangle(Point.Empty, e.Item.Size)
        r.Y = r.Y + 3
        r.Height = Math.Max(0, r.Height - 6)
        ' need to shrink the region a bit, if possible
        If (r.Height >= 4) Then
            r.Inflate(0, -2)
        End If
        Dim sb As SolidBrush = New SolidBrush(MenuBkgColor)
        e.Graphics.FillRectangle(sb, New Rectangle(New Point(0, 0), e.Item.Size))
        sb.Dispose()
        Dim Line As Pen = New Pen(Color.Black)
        Line.Width = 1.5
        Dim CenterLine As Integer = 0
        ' The line sits just above the vertical middle: for an item 9 high, CInt(4.5) rounds to
        ' even, giving 4, then 4 - 1 = 3.
        CenterLine = CInt(e.Item.Height / 2) - 1
        ' The line starts at x = 23 and runs to the item's right edge.
        e.Graphics.DrawLine(Line, 23, CenterLine, e.Item.Width, CenterLine)
        Line.Dispose()
    End Sub
#End Region
End Class
