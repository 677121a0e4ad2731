''' <summary>
''' Modal prompt that shows a caption and message with a prefilled text box; OK copies the typed
''' text into Valore and returns DialogResult.OK, while Cancel empties Valore and returns
''' DialogResult.Cancel.
''' </summary>
Public Class MyInputBox

    Public Valore As String

    Private Sub MyInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Focus starts in the text box so the user can type at once.
        Me.ActiveControl = Me.TextBox1
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
    End Sub
    Public Sub New(ByVal Titolo As String, ByVal TestoPrompt As String, ByVal ValoreDefault As String)
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        Label1.Text = TestoPrompt
        Me.Text = Titolo
        TextBox1.Text = ValoreDefault

    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Valore = TextBox1.Text
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Valore = ""

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
