' Routes a double-click on PictureBox1 to CaricaImmagine, ignoring sender and event arguments.
Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        CaricaImmagine()
    End Sub

End Class
