''' <summary>
''' Edits the label prefix and suffix of a control placed on a map, kept by the map editor as
''' "PREFISSO:&lt;prefix&gt;|SUFFISSO:&lt;suffix&gt;".
''' </summary>
Public Class DisplayParam
    Inherits Form

    ''' <summary>
    ''' Parsed from ParametriLayout when the dialog opens and replaced on OK; the caller reads them
    ''' after ShowDialog returns OK.
    ''' </summary>
    Public Prefisso As String = ""
    Public Suffisso As String = ""

    Friend WithEvents lblPrefisso As New Label
    Friend WithEvents txtPrefisso As New TextBox
    Friend WithEvents lblSuffisso As New Label
    Friend WithEvents txtSuffisso As New TextBox
    Friend WithEvents btnOk As New Button
    Friend WithEvents btnAnnulla As New Button

    Public Sub New(ByVal ParametriLayout As String)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 110)
        Text = dd("ID_MSGIMDP001")
        lblPrefisso.SetBounds(12, 15, 80, 20)
        lblPrefisso.Text = dd("ID_MSGIMDP002")
        txtPrefisso.SetBounds(96, 12, 192, 20)
        lblSuffisso.SetBounds(12, 43, 80, 20)
        lblSuffisso.Text = dd("ID_MSGIMDP003")
        txtSuffisso.SetBounds(96, 40, 192, 20)
        btnOk.SetBounds(116, 75, 80, 25)
        btnOk.Text = dd("ID_MSGIMDP004")
        btnAnnulla.SetBounds(208, 75, 80, 25)
        btnAnnulla.Text = dd("ID_MSGIMDP005")
        btnAnnulla.DialogResult = DialogResult.Cancel
        AcceptButton = btnOk
        CancelButton = btnAnnulla
        Controls.AddRange(New Control() {lblPrefisso, txtPrefisso, lblSuffisso, txtSuffisso, btnOk, btnAnnulla})

        ' For "PREFISSO:T=|SUFFISSO:C" this gives Prefisso "T=" and Suffisso "C": Substring(9)
        ' skips the nine characters of the key and its colon. Parts with neither key are ignored,
        ' and a missing key leaves the value "".
        For Each s As String In ParametriLayout.Split("|"c)
            If s.StartsWith("PREFISSO:") Then Prefisso = s.Substring(9)
            If s.StartsWith("SUFFISSO:") Then Suffisso = s.Substring(9)
        Next
        txtPrefisso.Text = Prefisso
        txtSuffisso.Text = Suffisso
    End Sub

    ''' <summary>
    ''' btnOk has no DialogResult of its own, so the dialog closes only when this handler sets one
    ''' after the check passes.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' "|" separates the two values in the stored string.
        If (txtPrefisso.Text & txtSuffisso.Text).IndexOf("|") >= 0 Then
            MsgBox(dd("ID_MSGIMDP006"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Prefisso = txtPrefisso.Text
        Suffisso = txtSuffisso.Text
        DialogResult = DialogResult.OK
    End Sub
End Class
