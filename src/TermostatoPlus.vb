' Lets the user pick the tags for one thermostat setup and returns them as a semicolon-separated
' string of KEY:ID pairs. On load, CaricaTags fills eight combo boxes with tag descriptions from
' the database. Output tags are routed by device type, and input tags all go to one box. If the
' form was opened with an existing Tags string, it then restores the saved selections from it. On
' OK, CreaStringa checks that every box has a value and rebuilds Tags by turning each description
' back into its ID, and the caller reads Tags once DialogResult is OK.
Option Strict Off

Imports FirebirdSql.Data.FirebirdClient

Public Class TermostatoPlus

    ''' <summary>
    ''' Serves as both input and output: the constructor sets it, and CreaStringa overwrites it only
    ''' when every box is filled, in the form "MA:id;TR:id;IG:id;...;ET:id;".
    ''' </summary>
    Public Tags As String
    ''' <summary>
    ''' Created in CaricaTags during Load, and CreaStringa uses it later, so OK only works after the
    ''' form has loaded.
    ''' </summary>
    Private TD As TagDescription
    Private Sub TermostatoPlus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CaricaTags()
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
    End Sub
    ''' <summary>
    ''' Shared by both queries in CaricaTags, which reads each result from Tables(0).
    ''' </summary>
    Dim ds As New DataSet
    Private Sub CaricaTags()
        Dim Testo As String

        TD = New TagDescription

        ' Selects output tags on devices with devtype above zero whose driver type is 4 or 12; the
        ' devtype of each row then decides which combo box receives its description.
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where devtype > 0 and type='AO' and tbl_driverdesc.drivertype in ('4', '12')", ds)
        For Each r As DataRow In ds.Tables(0).Rows

            Testo = TD.TagDescriptionByID(r("id"))

            ' With Option Strict Off, the column value is compared to the integer cases at run
            ' time; for example a row with devtype 5 goes to cmbEG, while a devtype such as 4 or 8
            ' matches no case and the row is dropped.
            Select Case r("devtype")
                Case 1
                    cmbIG.Items.Add(Testo)
                Case 2
                    cmbIN.Items.Add(Testo)
                Case 3
                    cmbIV.Items.Add(Testo)
                Case 5
                    cmbEG.Items.Add(Testo)
                Case 6
                    cmbEN.Items.Add(Testo)
                Case 7
                    cmbEV.Items.Add(Testo)
                Case 9
                    cmbModo.Items.Add(Testo)
            End Select

        Next


        ' Clearing here means Tables(0) in the next loop cannot be the output-tag result left over
        ' from the first query.
        ds.Tables.Clear()

        ' Input tags from any driver type with devtype above zero, all offered only in cmbTR.
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id where type='AI' and devtype > 0", ds)
        For Each r As DataRow In ds.Tables(0).Rows


            cmbTR.Items.Add(TD.TagDescriptionByID(r("id")))

        Next


        ' Each Try covers a box whose list came back empty, where SelectedIndex = 0 throws; the
        ' box stays blank and CreaStringa will then refuse it.
        Try
            cmbIG.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbIN.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbIV.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbEG.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbEN.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbEV.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbModo.SelectedIndex = 0
        Catch ex As Exception

        End Try

        Try
            cmbTR.SelectedIndex = 0
        Catch ex As Exception

        End Try

        'si ricarica per modifica
        If Me.Tags <> "" Then
            Dim chiave As String
            Dim ID As String
            Dim words As String()
            ' A saved string ends with ";", so Split returns an empty last element, which the
            ' check below skips.
            words = Strings.Split(Me.Tags, ";")

            For i = 0 To words.GetLength(0) - 1
                If words(i) <> "" Then
                    ' The key is the text before the first colon and the ID is the text after it;
                    ' for example "EG:42" gives chiave "EG" and ID "42".
                    chiave = Strings.Mid(words(i), 1, InStr(words(i), ":") - 1)

                    ' The saved keys ET, IT and MA fill cmbEV, cmbIV and cmbModo, and any key not
                    ' listed here is ignored; Text is set to the description looked up from the
                    ' ID.
                    If chiave = "EG" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbEG.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "EN" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbEN.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "ET" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbEV.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "IG" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbIG.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "IN" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbIN.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "IT" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbIV.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try


                    ElseIf chiave = "TR" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbTR.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "MA" Then
                        Try
                            ID = Strings.Mid(words(i), InStr(words(i), ":") + 1)
                            cmbModo.Text = TD.TagDescriptionByID(ID)
                        Catch ex As Exception

                        End Try
                    End If

                End If

            Next

        End If


        ' Captions are looked up through dd by message key.
        Label7.Text = dd("ID_MSGTMP0002")
        Label6.Text = dd("ID_MSGTMP0003")
        Label5.Text = dd("ID_MSGTMP0004")
        Label4.Text = dd("ID_MSGTMP0005")
        Label3.Text = dd("ID_MSGTMP0006")
        Label2.Text = dd("ID_MSGTMP0007")
        Label1.Text = dd("ID_MSGTMP0008")
        Button1.Text = dd("ID_MSGTMP0009")
        Me.Text = dd("ID_MSGTMP0010")
        btnOK.Text = dd("ID_MSGTMP0011")




    End Sub

    ''' <summary>
    ''' Pass the previously saved string to edit it, or an empty string to start with the first item
    ''' of each list.
    ''' </summary>
    Sub New(Tags As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Tags = Tags
    End Sub

    ''' <summary>
    ''' The dialog closes only when CreaStringa succeeds; otherwise it shows the message and stays
    ''' open so the user can fill the missing box.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If CreaStringa() = False Then
            MsgBox(dd("ID_MSGTMP0001"), MsgBoxStyle.Critical)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub


    ''' <summary>
    ''' Returns False at the first empty box, leaving Tags as it was, so a Cancel afterwards still
    ''' hands back the original string. Each key written here is one the load loop parses, so a
    ''' saved string reopens with the same selections.
    ''' </summary>
    Private Function CreaStringa() As Boolean

        If cmbIG.Text = "" Then Return False
        If cmbIN.Text = "" Then Return False
        If cmbIV.Text = "" Then Return False

        If cmbEG.Text = "" Then Return False
        If cmbEN.Text = "" Then Return False
        If cmbEV.Text = "" Then Return False
        If cmbTR.Text = "" Then Return False
        If cmbModo.Text = "" Then Return False

        Me.Tags = "MA:" + Me.TD.TagIDByDescription(cmbModo.Text) + ";"
        Me.Tags = Me.Tags + "TR:" + Me.TD.TagIDByDescription(cmbTR.Text) + ";"
        Me.Tags = Me.Tags + "IG:" + Me.TD.TagIDByDescription(cmbIG.Text) + ";"
        Me.Tags = Me.Tags + "IN:" + Me.TD.TagIDByDescription(cmbIN.Text) + ";"
        Me.Tags = Me.Tags + "IT:" + Me.TD.TagIDByDescription(cmbIV.Text) + ";"
        Me.Tags = Me.Tags + "EG:" + Me.TD.TagIDByDescription(cmbEG.Text) + ";"
        Me.Tags = Me.Tags + "EN:" + Me.TD.TagIDByDescription(cmbEN.Text) + ";"
        Me.Tags = Me.Tags + "ET:" + Me.TD.TagIDByDescription(cmbEV.Text) + ";"
        Return True
    End Function


    ''' <summary>
    ''' Closes without calling CreaStringa, so Tags keeps the value given to the constructor.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
