Partial Public Class Parametri
Inherits System.Windows.Forms.Form

    Dim stile As New Stile

    Public Sub New()

        InitializeComponent()
        cmbCaricoTag.FiltroAIAO()
        cmbCaricoTag.CaricaTags()
        If UseMultiLangControls = 0 Then
            GroupBox2.Enabled = False
        End If
    End Sub

    Public Sub Byte2Image(ByRef NewImage As Image, ByVal ByteArr() As Byte)
        Try
            ' Arrays of zero or one byte (upper bound -1 or 0) give Nothing; only arrays of two or
            ' more bytes are decoded.
            If ByteArr.GetUpperBound(0) > 0 Then
                Dim ms As New IO.MemoryStream(ByteArr)
                NewImage = Image.FromStream(ms)
            Else
                NewImage = Nothing
            End If
        Catch ex As Exception
            ' A null array or bytes that are not a readable image end here, so NewImage is also
            ' Nothing.
            NewImage = Nothing
        End Try
    End Sub

End Class
