''' <summary>
''' Lets the user pick two tags from a pair of combo boxes and stores the choice in the public Tags
''' string. The constructor stores an incoming Tags string. On Load, CaricaTags fills both combos
''' with the same tag list from two queries and preselects the entries encoded in that string. On
''' OK, CreaStringa rejects empty or identical choices and rebuilds Tags as
''' "S:&lt;id&gt;;G:&lt;id&gt;;", which the caller reads after a DialogResult of OK.
''' </summary>
Public Class TZona
    Dim ds As DataSet = New DataSet
    Public Tags As String
    Dim TD As TagDescription

    Private Sub Tapparella_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CaricaTags()
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
    End Sub

    Private Sub CaricaTags()
        TD = New TagDescription

        ' The tables are cleared before each readQuery so that Tables(0) holds only that query's
        ' rows.
        ds.Tables.Clear()
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type='TZONA' and tbl_driverdesc.drivertype in ('4', '12') and tbl_tags.devtype='1'", ds)
        For Each row As DataRow In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(row.Item("id")))
            cmbScende.Items.Add(TD.TagDescriptionByID(row.Item("id")))
        Next

        ds.Tables.Clear()
        cu.readQuery("select * from tbl_tags where id_device='DEVICEINT'", ds)
        For Each row As DataRow In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(row.Item("id")))
            cmbScende.Items.Add(TD.TagDescriptionByID(row.Item("id")))
        Next

        ' If no rows were loaded, setting index 0 throws; the empty Catch ignores this and leaves
        ' the combo unselected.
        Try
            cmbScende.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbSale.SelectedIndex = 0
        Catch ex As Exception

        End Try


        If Tags <> "" Then

            Dim ST() As String
            ST = Split(Tags, ";")

            Dim ID As String

            ' Each non-empty segment is split at its first colon, so "S:15" gives the prefix "S"
            ' and the ID "15". Setting the combo's Text to that ID's description selects the saved
            ' tag.
            For i = 0 To ST.GetLength(0) - 1
                If ST(i) <> "" Then
                    Dim AS1 As String = Mid(ST(i), 1, InStr(ST(i), ":") - 1)
                    If AS1 = "S" Then
                        Try
                            ID = Mid(ST(i), InStr(ST(i), ":") + 1)
                            cmbSale.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf AS1 = "G" Then
                        Try
                            ID = Mid(ST(i), InStr(ST(i), ":") + 1)
                            cmbScende.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    End If
                End If
            Next


        End If


        Me.Label2.Text = cmn("ID_MSGTZN0003") 'Chiude
        Me.Label1.Text = cmn("ID_MSGTZN0004") 'Apre
        Me.Button1.Text = cmn("ID_MSGTZN0005") 'Annulla
        Me.Text = cmn("ID_MSGTZN0006") 'Comandi Zona
        Me.btnOK.Text = cmn("ID_MSGTZN0007") 'Ok
    End Sub

    Public Sub New(ByVal Tags As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiunge le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.Tags = Tags

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CreaStringa() = False Then
            MsgBox(cmn("ID_MSGTZN0001"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Function CreaStringa() As Boolean
        ' When this returns False, btnOK_Click shows ID_MSGTZN0001 and keeps the form open.
        If cmbScende.Text = "" Then Return False
        If cmbSale.Text = "" Then Return False

        Dim err As Boolean = False

        'controllo stessi nomi
        If cmbSale.Text = cmbScende.Text Then err = True

        If err = True Then
            MsgBox(cmn("ID_MSGTZN0002"), MsgBoxStyle.Critical)
            ' Exit Function returns the default False, so btnOK_Click shows its own message after
            ' this one.
            Exit Function
        Else

            Tags = "S:" & TD.TagIDByDescription(cmbSale.Text) & ";"
            Tags = Tags & "G:" & TD.TagIDByDescription(cmbScende.Text) & ";"
            Return True
        End If

    End Function

    ''' <summary>
    ''' Tags is rewritten only by a successful CreaStringa, so Cancel leaves it as it was passed in.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
