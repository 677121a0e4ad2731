''*******************************************************************************************************
''*
''*      CLASSE TERMOSTATO2MG
''*
''*******************************************************************************************************
Imports System.Windows.Forms

''' <summary>
''' Dialog that edits a tag string of the form "TERM:id;SONDA:id;". The constructor stores the
''' string, loading fills the two combos and preselects from it, and OK rebuilds it from the current
''' selections.
''' </summary>
Public Class Termostato2MG
    ''' <summary>
    ''' The same DataSet serves both queries, and it is cleared before each one so that Tables(0)
    ''' always holds the latest result.
    ''' </summary>
    Private ds As New DataSet
    Public Tags As String
    ''' <summary>
    ''' Created in CaricaTags and used again by CreaStringa for the reverse lookup.
    ''' </summary>
    Dim TD As TagDescription
    '-------------------------------------------
    '   Caricamento form
    '-------------------------------------------
    Private Sub TermostatoPlus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CaricaTags()

        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
    End Sub
    '------------------------------------------------
    '           Caricamento Informazioni
    '------------------------------------------------
    Private Sub CaricaTags()
        Dim sTagID As String
        Dim row As DataRow
        TD = New TagDescription
        ds.Tables.Clear()
        ' Only tags of type 'TERMO DUEMMEGI' on devices whose driver type is '10' are listed, and
        ' each row id is shown as its description.
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type='TERMO DUEMMEGI' and tbl_driverdesc.drivertype='10'", ds)
        For Each row In ds.Tables(0).Rows
            Me.cmbTermostato.Items.Add(TD.TagDescriptionByID(row("id")))
        Next
        ds.Tables.Clear()
        cu.readQuery("select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type='SONDA DUEMMEGI' and tbl_driverdesc.drivertype='10'", ds)
        For Each row In ds.Tables(0).Rows
            Me.cmbTR.Items.Add(TD.TagDescriptionByID(row("id")))
        Next
        ' Setting index 0 throws when the combo is empty; the empty Catch then leaves it with no
        ' selection, so OK later fails in CreaStringa.
        Try
            Me.cmbTermostato.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            Me.cmbTR.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Dim sTags() As String
        If Tags <> "" Then
            ' A trailing ";" yields an empty last element, which the check below skips. Each other
            ' segment splits at its first colon, so "TERM:12" gives code "TERM" and id "12".
            sTags = Split(Tags, ";")
            Dim i As Integer
            For i = 0 To sTags.GetLength(0) - 1
                If sTags(i) <> "" Then
                    Dim dummyTagCode As String = Mid(sTags(i), 1, InStr(sTags(i), ":") - 1)
                    Select Case dummyTagCode
                        Case "TERM"
                            Try
                                sTagID = Mid(sTags(i), InStr(sTags(i), ":") + 1)
                                ' Setting Text to the description selects the matching item; any
                                ' error is ignored and the default selection stays.
                                Me.cmbTermostato.Text = TD.TagDescriptionByID(sTagID)
                            Catch ex As Exception
                            End Try
                        Case "SONDA"
                            Try
                                sTagID = Mid(sTags(i), InStr(sTags(i), ":") + 1)
                                Me.cmbTR.Text = TD.TagDescriptionByID(sTagID)
                            Catch ex As Exception
                            End Try
                    End Select
                End If
            Next
        End If
        Me.Label7.Text = dd("ID_MSGTMG0002")
        Me.Label2.Text = dd("ID_MSGTMG0003")
        Me.Button1.Text = dd("ID_MSGTMG0004")
        Me.Text = dd("ID_MSGTMG0005")
        Me.btnOK.Text = dd("ID_MSGTMG0006")
    End Sub
    Public Sub New(ByVal Tags As String)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Tags = Tags
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On failure the message is shown and the dialog stays open with Tags unchanged.
        If Not CreaStringa() Then
            MsgBox(dd("ID_MSGTMG0001"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Function CreaStringa() As Boolean
        'TERM:1;SONDA:2;
        If cmbTermostato.Text = "" Then
            Return False
        End If
        If cmbTR.Text = "" Then
            Return False
        End If
        ' Descriptions are mapped back to ids; with ids 1 and 2 the result is "TERM:1;SONDA:2;",
        ' the same format parsed on load.
        Tags = "TERM:" & TD.TagIDByDescription(cmbTermostato.Text) & ";"
        Tags += "SONDA:" & TD.TagIDByDescription(cmbTR.Text) & ";"
        Return True
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Closing with Cancel leaves Tags as it was passed to the constructor.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
