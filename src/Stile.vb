' Keeps a colour palette for the forms and applies it to menus. The constructor reads the ConfType
' setting, upper-cases it and passes it to ImpostaStileDaTipo to fill the public colour fields.
' ImpostaColoreSfondoMenu pushes the menu colours into a custom renderer and into every menu item,
' recursing through submenus. ImpostaGradiendMenu paints a vertical gradient bitmap as a control's
' background. Both methods read the fields at call time, so changing a colour after construction
' takes effect only on the next call.
Option Strict On


Public Class Stile

    Private Tipo As String = "GALTERO"

    Public GradientColor1 As Color = Color.WhiteSmoke
    Public GradientColor2 As Color = Color.LightGray
    Public MenuBkgColor As Color = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Menu)
    Public MenuForeColor As Color = Color.Black
    Public WindowBackColor As Color = Color.Black
    Public WindowControlColor As Color = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
    Public MultilineTextBoxBkgColor As Color = Color.White
    Public MdiBackColor As Color = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)

    Public Sub New()
        ' ToUpper is called on the setting directly, so it must not be Nothing.
        Tipo = My.Settings.ConfType.ToUpper()
        ImpostaStileDaTipo()
    End Sub

    Private Sub ImpostaStileDaTipo()
        ' With only Case Else, every value of Tipo gives the same palette, and the field
        ' initializers above are always overwritten.
        Select Case Tipo
            Case Else
                GradientColor1 = Color.FromArgb(253, 253, 253)
                GradientColor2 = Color.FromArgb(210, 213, 221)
                MenuBkgColor = Color.FromArgb(210, 213, 221)
                MenuForeColor = Color.Black
                WindowBackColor = Color.FromArgb(253, 253, 253)
                WindowControlColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                MultilineTextBoxBkgColor = Color.White
                MdiBackColor = Color.FromArgb(210, 213, 221)
        End Select
    End Sub

    Public Sub ImpostaColoreSfondoMenu(ByVal MenuStrip1 As MenuStrip, ByVal isRoot As Boolean, ByVal menuItem As ToolStripMenuItem)
        ' Any error inside this method is skipped, and execution goes on with the next statement,
        ' so a failing item does not stop the rest from being coloured.
        On Error Resume Next
        If isRoot Then
            ' The renderer gets a copy of the two colours at this moment, so later changes to the
            ' palette require calling this method again.
            Dim myrenderer As New MyRendererToolStrip
            myrenderer.MenuBkgColor = MenuBkgColor
            myrenderer.MenuForeColor = MenuForeColor
            MenuStrip1.Renderer = myrenderer
            For Each m As ToolStripMenuItem In MenuStrip1.Items
                m.ForeColor = MenuForeColor
                m.BackColor = MenuBkgColor
                If m.DropDownItems.Count > 0 Then
                    Dim typeName As String
                    For Each submenu As Object In m.DropDownItems
                        typeName = submenu.GetType().Name
                        ' Types are compared by exact name, so a class derived from
                        ' ToolStripMenuItem would not be recursed into.
                        If typeName = "ToolStripMenuItem" Then
                            ImpostaColoreSfondoMenu(MenuStrip1, False, CType(submenu, ToolStripMenuItem))
                        ElseIf typeName = "ToolStripSeparator" Then
                            Dim separatore As ToolStripSeparator = CType(submenu, ToolStripSeparator)
                        End If
                    Next
                End If
            Next
        Else
            ' In this branch menuItem must be set; callers reach it by recursion with each submenu
            ' item.
            menuItem.ForeColor = MenuForeColor
            menuItem.BackColor = MenuBkgColor
            For Each submenu As Object In menuItem.DropDownItems
                Dim typeName As String = submenu.GetType().Name
                If typeName = "ToolStripMenuItem" Then
                    ImpostaColoreSfondoMenu(MenuStrip1, False, CType(submenu, ToolStripMenuItem))
                ElseIf typeName = "ToolStripSeparator" Then
                    Dim separatore As ToolStripSeparator = CType(submenu, ToolStripSeparator)
                End If
            Next
        End If
    End Sub

    Public Sub ImpostaGradiendMenu(ByVal stripMenu As Control)
        'controlla menustrip form di stato
        Dim currentImage As New Bitmap(stripMenu.Width, stripMenu.Height)
        Dim X As Graphics = Graphics.FromImage(currentImage)
        ' The gradient runs from GradientColor1 at the top to GradientColor2 at the bottom of the
        ' client area.
        Using pennello As New System.Drawing.Drawing2D.LinearGradientBrush(stripMenu. _
        ClientRectangle, GradientColor1, GradientColor2, System.Drawing.Drawing2D. _
        LinearGradientMode.Vertical)
            X.FillRectangle(pennello, stripMenu.ClientRectangle)
        End Using
        ' The new image is assigned before the old one is disposed, so the control never holds a
        ' disposed image.
        Dim vecchiaImmagine As Image = stripMenu.BackgroundImage
        stripMenu.BackgroundImage = currentImage
        If vecchiaImmagine IsNot Nothing Then vecchiaImmagine.Dispose()
        ' The new bitmap is not released, because it stays in use as BackgroundImage.
        X.Dispose()
    End Sub

End Class
