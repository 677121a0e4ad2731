''' <summary>
''' Edits up to eight group values held as one comma-separated string, with one text box per
''' position. The constructor stores the incoming string and driver type, Load splits the string
''' into the boxes, and OK validates the boxes with CheckData before joining them back into Gruppi.
''' The caller reads Gruppi after an OK result.
''' </summary>
Public Class WDBGruppi
    Public Gruppi As String
    Public DriverType As String

    Private GroupArray As New ArrayList

    Private Sub WDBGruppi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' For driver type "33", MaxLength 0 removes the character limit, because these entries are
        ' not checked as numbers.
        If DriverType = "33" Then
            txtGruppo1.MaxLength = 0
            txtGruppo2.MaxLength = 0
            txtGruppo3.MaxLength = 0
            txtGruppo4.MaxLength = 0
            txtGruppo5.MaxLength = 0
            txtGruppo6.MaxLength = 0
            txtGruppo7.MaxLength = 0
            txtGruppo8.MaxLength = 0
        End If
        GroupArray.Add(txtGruppo1)
        GroupArray.Add(txtGruppo2)
        GroupArray.Add(txtGruppo3)
        GroupArray.Add(txtGruppo4)
        GroupArray.Add(txtGruppo5)
        GroupArray.Add(txtGruppo6)
        GroupArray.Add(txtGruppo7)
        GroupArray.Add(txtGruppo8)
        If Gruppi.Length > 0 Then
            Dim gr() As String
            ' A value with no comma is not loaded, so a single group stays blank in the boxes.
            If Gruppi.Contains(",") Then
                gr = Gruppi.Split(",")
                For i = 0 To gr.Length - 1
                    ' Blank parts leave their box untouched, which keeps each value in its
                    ' original position.
                    If gr(i).Trim <> "" Then GroupArray(i).text = gr(i)
                Next
            End If

        End If

    End Sub

    Public Sub New(ByVal Gruppi, ByVal DriverType)
        InitializeComponent()
        ' Load reads Gruppi.Length, so Gruppi must not be Nothing when the form is shown.
        Me.Gruppi = Gruppi
        Me.DriverType = DriverType
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If CheckData() Then
            Gruppi = ""
            ' All eight boxes are always joined, blanks included. For example, only box 1 = 3
            ' gives "3,,,,,,,", and that string contains commas, so it reloads correctly.
            For i = 0 To 7
                If i > 0 Then
                    Gruppi &= "," & GroupArray.Item(i).text
                Else
                    Gruppi &= GroupArray.Item(i).text
                End If
            Next
            ' Setting DialogResult closes a modal dialog.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Function CheckData() As Boolean
        If DriverType <> "33" Then
            'Primo controllo
            Dim cont As Integer = 0
            While cont <= 7
                If GroupArray(cont).text.trim <> "" Then
                    Dim num As Byte = 0
                    Try
                        ' Values that are not whole numbers from 0 to 255 fail to parse here.
                        num = Byte.Parse(GroupArray(cont).text)
                    Catch ex As Exception
                        MsgBox("Valore errato in gruppo " + (cont + 1).ToString)
                        Return False
                    End Try
                    If num < 1 Or num > 31 Then
                        MsgBox("Valore fuori range in gruppo " + (cont + 1).ToString)
                        Return False
                    End If
                End If
                cont += 1
            End While
        End If

        'Secondo controllo
        For i = 0 To 6
            ' Each pair of boxes is compared once.
            For n = i + 1 To 7
                Dim xi As Byte = 0, xn As Byte = 0
                If GroupArray(i).text <> "" And GroupArray(n).text <> "" Then
                    ' Numbers are compared by value, so "05" and "5" count as duplicates. Trimmed
                    ' text is compared as well, which covers non-numeric entries.
                    If (Byte.TryParse(CStr(GroupArray(i).text), xi) AndAlso Byte.TryParse(CStr(GroupArray(n).text), xn) AndAlso xi = xn) OrElse CStr(GroupArray(i).text).Trim = CStr(GroupArray(n).text).Trim Then
                        MsgBox("Errore gruppi duplicati")
                        Return False
                    End If
                End If
            Next
        Next

        Return True
    End Function

End Class
