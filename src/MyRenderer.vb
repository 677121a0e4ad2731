Public Class MyRenderer
    Inherits ToolStripProfessionalRenderer

    Protected Overrides Sub OnRenderSeparator(ByVal e As ToolStripSeparatorRenderEventArgs)
        If TypeOf (e.Item) Is ToolStripSeparator Then
            Dim bounds As New Rectangle(System.Drawing.Point.Empty, e.Item.Size)
            bounds.Y += 3
            bounds.Height = Math.Max(0, bounds.Height - 6)
            If bounds.Height >= 4 Then
                bounds.Inflate(0, -2)
            End If
            Dim penI As New Pen(Color.Black)
            penI.Width = 1.5
            Dim yMarg As Integer = 0
            ' Integer division: a 7-pixel-high item gives 7 \ 2 - 1 = 2, so the line sits just
            ' above the centre.
            yMarg = e.Item.Height \ 2 - 1
            e.Graphics.DrawLine(penI, 23, yMarg, e.Item.Width, yMarg)
            penI.Dispose()
        Else
            MyBase.OnRenderSeparator(e)

        End If
    End Sub


End Class
