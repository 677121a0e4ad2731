''' <summary>
''' Lets the user pick four distinct tag ids, one each for intensity, red, green and blue, and
''' returns them through the public Tags string. The constructor stores an incoming Tags string,
''' which the Load handler parses to preselect the four combo boxes after filling them from a tag
''' query. On OK, CreaStringa validates the choices and, only if all four are set and distinct,
''' rewrites Tags in the same "I:..;R:..;G:..;B:..;" format before the form closes with
''' DialogResult.OK. Cancel closes without touching Tags.
''' </summary>
Public Class RGB

    Dim ds As New DataSet
    Public Tags As String
    Private Sub RGB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaTags()
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
    End Sub

    Private Sub CaricaTags()
        ' Every combo box receives the id of each returned row, so all four lists hold the same
        ' choices; only tags of type 'AO' whose device driver type is not '4' or '12' are listed.
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type='AO' and tbl_driverdesc.drivertype not in ('4', '12')", ds)

        For Each dr As DataRow In ds.Tables(0).Rows
            Me.cmbIntensita.Items.Add(dr("id"))
            Me.cmbR.Items.Add(dr("id"))
            Me.cmbG.Items.Add(dr("id"))
            Me.cmbB.Items.Add(dr("id"))
        Next

        ' With no rows, setting SelectedIndex to 0 throws ArgumentOutOfRangeException; each Try
        ' swallows it and the box stays empty, which later fails validation.
        Try
            Me.cmbR.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            Me.cmbG.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            Me.cmbB.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            Me.cmbIntensita.SelectedIndex = 0
        Catch ex As Exception

        End Try


        If Me.Tags <> "" Then
            Dim s() As String = Split(Me.Tags, ";")
            For i As Integer = 0 To s.GetLength(0) - 1
                If s(i) <> "" Then
                    ' Segments look like "R:12": the text before the first colon picks the channel
                    ' and the rest becomes the combo text; unknown channel letters are ignored.
                    Dim type As String = Mid(s(i), 1, InStr(s(i), ":") - 1)
                    If type = "R" Then
                        Try
                            Me.cmbR.Text = Mid(s(i), InStr(s(i), ":") + 1)
                        Catch
                        End Try
                    ElseIf type = "G" Then
                        Try
                            Me.cmbG.Text = Mid(s(i), InStr(s(i), ":") + 1)
                        Catch
                        End Try
                    ElseIf type = "B" Then
                        Try
                            Me.cmbB.Text = Mid(s(i), InStr(s(i), ":") + 1)
                        Catch
                        End Try
                    ElseIf type = "I" Then
                        Try
                            Me.cmbIntensita.Text = Mid(s(i), InStr(s(i), ":") + 1)
                        Catch
                        End Try
                    End If
                End If
            Next
        End If

        Me.Label3.Text = dd("ID_MSGRGB0003")
        Me.Label2.Text = dd("ID_MSGRGB0004")
        Me.Label1.Text = dd("ID_MSGRGB0005")
        Me.Button1.Text = dd("ID_MSGRGB0006")
        Me.Label4.Text = dd("ID_MSGRGB0007")
        Me.Text = dd("ID_MSGRGB0008")
        Me.btnOK.Text = dd("ID_MSGRGB0009")
    End Sub


    Public Sub New(ByVal Tags As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Tags = Tags
    End Sub



    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Not (CreaStringa()) Then
            MsgBox(dd("ID_MSGRGB0001"), MsgBoxStyle.Critical)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Function CreaStringa() As Boolean
        If Me.cmbR.Text = "" Then
            Return False
        End If
        If Me.cmbG.Text = "" Then
            Return False
        End If
        If Me.cmbB.Text = "" Then
            Return False
        End If
        If Me.cmbIntensita.Text = "" Then
            Return False
        End If
        ' The ElseIf chains still cover all six pairs, because a later check is skipped only once
        ' errore is already True. On duplicates no Return runs, so the function yields Boolean's
        ' default False.
        Dim errore As Boolean = False
        If Me.cmbIntensita.Text = Me.cmbR.Text Then
            errore = True
        ElseIf Me.cmbIntensita.Text = Me.cmbG.Text Then
            errore = True
        ElseIf Me.cmbIntensita.Text = Me.cmbB.Text Then
            errore = True
        End If

        If Me.cmbR.Text = Me.cmbG.Text Then
            errore = True
        ElseIf Me.cmbR.Text = Me.cmbB.Text Then
            errore = True
        End If

        If Me.cmbG.Text = Me.cmbB.Text Then
            errore = True
        End If

        If errore Then
            MsgBox(dd("ID_MSGRGB0002"), MsgBoxStyle.Critical)
        Else
            ' Example: intensity 5, red 7, green 8, blue 9 gives "I:5;R:7;G:8;B:9;", the format
            ' CaricaTags parses.
            Me.Tags = "I:" & Me.cmbIntensita.Text & ";"
            Me.Tags = Me.Tags & "R:" & Me.cmbR.Text & ";"
            Me.Tags = Me.Tags & "G:" & Me.cmbG.Text & ";"
            Me.Tags = Me.Tags & "B:" & Me.cmbB.Text & ";"
            Return True
        End If
    End Function



    ''' <summary>
    ''' Tags keeps the value passed to the constructor.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
