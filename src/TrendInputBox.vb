''' <summary>
''' Dialog that builds a trend link from a chosen tag and trend type. The constructor stores the
''' incoming link in Valore; Load then parses idtag and t out of it, fills the tag list from
''' TBL_TAGS and preselects both values. OK checks both selections and writes the rebuilt link back
''' into Valore.
''' </summary>
Public Class TrendInputBox

    Public Valore As String

    Public AvailableChoices As New Hashtable
    Private Sub MyInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DropDownList allows only listed values, with no free text.
        cmbTipo.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTag.DropDownStyle = ComboBoxStyle.DropDownList
        cmbTipo.Items.Add("daily")
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault

        Dim Tipo As String
        Dim tagnew As String = ""
        Tipo = CStr(cmbTipo.Items(0))
        ' New Uri throws on an empty or relative value, so Tipo stays "daily" and tagnew stays
        ' empty; a parsed link lacking a key yields Nothing from Get.
        Try
            Dim myUri = New Uri(Valore)
            Dim QueryParams = System.Web.HttpUtility.ParseQueryString(myUri.Query)
            tagnew = QueryParams.Get("idtag")
            Tipo = QueryParams.Get("t")
        Catch ex As Exception

        End Try
        Try
            Dim dset As New DataSet
            ' Only tags whose TYPE is one of the seven listed codes are offered.
            Dim curs As String = "SELECT a.ID FROM TBL_TAGS a WHERE a.""TYPE"" IN ('AI', 'AO', 'DI', 'DO', 'KNXAI_FLOAT', 'KNXAO_FLOAT', 'TEMP')"
            cu.readQuery(curs, dset)
            For Each riga As DataRow In dset.Tables(0).Rows
                Me.cmbTag.Items.Add(riga.Item("id"))
            Next
        Catch ex1 As Exception
            MessageBox.Show("Generic error: " & ex1.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
        ' A value absent from the list leaves no selection, which OK then rejects.
        cmbTag.SelectedItem = tagnew
        cmbTipo.SelectedItem = Tipo

        btnOk.Text = dd("ID_MSGMYB0001")
        btnCancel.Text = dd("ID_MSGMYB0002")
        Me.Text = dd("ID_MSGMYB0018")
        Label2.Text = dd("ID_MSGMYB0019")
        Label4.Text = dd("ID_MSGMYB0017")
    End Sub

    Public Sub New(ByVal Titolo As String, ByVal TestoPrompt As String, ByVal ValoreDefault As String)
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        Valore = ValoreDefault
        Me.Text = Titolo

    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Each failed check shows a message and leaves the dialog open.
        If IsNothing(Me.cmbTipo.SelectedItem) Then
            MsgBox("Please, select a valid trend tipe")
            Exit Sub
        End If
        If Me.cmbTipo.SelectedItem.ToString = "" Then
            MsgBox("Please, select a valid trend tipe")
            Exit Sub
        End If
        If IsNothing(Me.cmbTag.SelectedItem) Then
            MsgBox("Please, select a tag")
            Exit Sub
        End If
        If Me.cmbTag.SelectedItem.ToString = "" Then
            MsgBox("Please, select a tag")
            Exit Sub
        End If
        Valore = "http://trend.php?idtag=" & Me.cmbTag.SelectedItem.ToString & "&t=" & Me.cmbTipo.SelectedItem.ToString

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Valore = ""

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged

    End Sub
End Class
