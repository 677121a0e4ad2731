''' <summary>
''' Lets the user pick two tags, one for the sale combo and one for the scende combo, plus a
''' standard or interlock type, all kept as one string in Tags. The constructor stores the incoming
''' string. Load calls CaricaTags, which fills both combos from three queries and then parses Tags
''' to preselect the choices. OK calls CreaStringa, which checks the choices and rebuilds Tags
''' before the dialog closes with DialogResult.OK, so the caller reads Tags only after OK. Both
''' routines are overridable.
''' </summary>
Public Class Tapparella 
    ''' <summary>
    ''' One DataSet is reused for every query, and each result is read from Tables(0), so the tables
    ''' are cleared before the next query.
    ''' </summary>
    Protected ds As New DataSet
    ''' <summary>
    ''' Format is "S:&lt;id&gt;;G:&lt;id&gt;;T:&lt;0|1&gt;;", for example "S:12;G:13;T:1;".
    ''' </summary>
    Public Tags$
    Protected TD As TagDescription
    ''' <summary>
    ''' When False, Load hides the type group.
    ''' </summary>
    Protected showGruppoTipo As Boolean = True

    Private Sub Tapparella_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaTags() 'Carica all'interno dei combo tutti i tag disponibili
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
        groupTipo.Visible = showGruppoTipo
    End Sub
    Protected Overridable Sub CaricaTags()

        Dim r As DataRow
        Dim s$

        TD = New TagDescription

        ' Output-type tags whose driver type is neither 4 nor 12. Drivers of type 4 or 12 are
        ' added by the next query only when devtype is '1'.
        cu.readQuery("select tbl_tags.* from tbl_tags " & _
        "left join tbl_devices on tbl_tags.id_device=tbl_devices.id " & _
        "left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type IN " & _
        "('DO','KNXLUCE','KNXLUCE','BTLUCI','BTLUCIAMB','BTLUCIGR') and tbl_driverdesc.drivertype not in ('4', '12')", ds)
        For Each r In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(r("id")))
            cmbScende.Items.Add(TD.TagDescriptionByID(r("id")))
        Next
        ds.Tables.Clear()

        'Comandi su luci Dimmer allarmi che hanno il campo tbl_tags.devtype='1'
        'In pratica sono delle luci che devono essere visulizzare come luci normali
        cu.readQuery("select tbl_tags.* from tbl_tags " & _
        "left join tbl_devices on tbl_tags.id_device=tbl_devices.id " & _
        "left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type IN " & _
        "('DO','KNXLUCE','KNXLUCE','BTLUCI','BTLUCIAMB','BTLUCIGR') and tbl_driverdesc.drivertype in ('4', '12') and tbl_tags.devtype='1'", ds)
        For Each r In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(r("id")))
            cmbScende.Items.Add(TD.TagDescriptionByID(r("id")))
        Next
        ds.Tables.Clear()

        'Prende tutte le variabili interne
        cu.readQuery("select  * from tbl_tags where id_device='DEVICEINT'", ds)
        For Each r In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(r("id")))
            cmbScende.Items.Add(TD.TagDescriptionByID(r("id")))
        Next


        ' If stringa passata è nulla non si visualizzano i valori dei tags
        Try
            ' SelectedIndex = 0 throws on an empty combo, so the Try leaves it unselected when no
            ' tags were found.
            cmbScende.SelectedIndex = 0
        Catch ex As Exception
        End Try
        Try
            cmbSale.SelectedIndex = 0
        Catch ex As Exception
        End Try

        ' Both buttons are cleared so that the check further down can tell whether Tags held a T
        ' entry.
        rbgTipoStandard.Checked = False
        rbgTipoInterlock.Checked = False

        ' Riempe i tags
        If Tags <> "" Then
            Dim str$(), r1$, i&
            str = Split(Tags, ";")
            For i = 0 To str.GetLength(0) - 1
                If str(i) <> "" Then
                    ' r1 is the text before the first colon and s is the text after it. For
                    ' example, "G:13" gives r1 "G" and s "13".
                    r1 = Mid(str(i), 1, InStr(str(i), ":") - 1)
                    If r1 = "S" Then
                        Try
                            s = Mid(str(i), InStr(str(i), ":") + 1)
                            ' If the description lookup fails, the exception is swallowed and the
                            ' default first item stays selected.
                            cmbSale.Text = TD.TagDescriptionByID(s)
                        Catch ex As Exception
                        End Try
                    ElseIf r1 = "G" Then
                        Try
                            s = Mid(str(i), InStr(str(i), ":") + 1)
                            cmbScende.Text = TD.TagDescriptionByID(s)
                        Catch ex As Exception
                        End Try
                    ElseIf r1 = "T" Then
                        Try
                            s = Mid(str(i), InStr(str(i), ":") + 1)
                            ' Only "1" selects interlock. "T:0", or any other value, selects
                            ' standard.
                            Select Case s
                                Case "1"
                                    rbgTipoInterlock.Checked = True
                                Case Else
                                    rbgTipoStandard.Checked = True
                            End Select
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        End If
        ' When Tags had no T entry, the type defaults to standard.
        If rbgTipoInterlock.Checked = False And rbgTipoStandard.Checked = False Then
            rbgTipoStandard.Checked = True
        End If

        ' Captions come from the dic lookup, keyed by message ID.
        Me.Label2.Text = dic("ID_MSGTAP0003")
        Me.Label1.Text = dic("ID_MSGTAP0004")
        Me.Button1.Text = dic("ID_MSGTAP0005")
        Me.Text = dic("ID_MSGTAP0006")
        Me.btnOK.Text = dic("ID_MSGTAP0007")
    End Sub

    Public Sub New(ByVal Tags$)
        InitializeComponent()
        Me.Tags = Tags
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' When the two combos match, CreaStringa shows its own message and then returns False with
        ' no explicit Return. That makes this second message appear too, and the dialog stays
        ' open.
        If CreaStringa() = False Then
            MsgBox(dic("ID_MSGTAP0001"), MsgBoxStyle.Critical)
            Exit Sub
        Else
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both combos have text and the texts differ. Only in that case is Tags
    ''' rewritten.
    ''' </summary>
    Protected Overridable Function CreaStringa() As Boolean
        'controllo che i valori non siano vuoti nei due combo.
        If cmbScende.Text = "" Then Return False
        If cmbSale.Text = "" Then Return False
        Dim scd As Boolean = False
        'Una volta controllato se le POSIZIONI sono diverse selezionate, costruisco la stringa.
        If cmbSale.Text = cmbScende.Text Then scd = True
        If scd = True Then
            MsgBox(dic("ID_MSGTAP0002"), MsgBoxStyle.Critical)
        Else
            Dim tipo$ = "0"

            If rbgTipoInterlock.Checked Then
                tipo = "1"
            Else
                tipo = "0"
            End If
            ' Descriptions are turned back into IDs. For example, sale ID 12, scende ID 13 and
            ' interlock checked give "S:12;G:13;T:1;".
            Tags = "S:" & TD.TagIDByDescription(cmbSale.Text) & ";"  'Tag sale
            Tags = Tags & "G:" & TD.TagIDByDescription(cmbScende.Text) & ";" 'Tag Scende
            Tags = Tags & "T:" & tipo & ";" 'Tipo
            Return True
        End If
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Cancel never calls CreaStringa, so Tags keeps the string passed to the constructor.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each handler forces the other button to the opposite state. Setting one button therefore
    ''' also fires the other button's handler, which stops because its assignment changes nothing.
    ''' </summary>
    Private Sub rbgTipoStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbgTipoStandard.CheckedChanged
        If rbgTipoStandard.Checked Then
            Me.rbgTipoInterlock.Checked = False
        Else
            Me.rbgTipoInterlock.Checked = True
        End If
    End Sub

    Private Sub rbgTipoInterlock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbgTipoInterlock.CheckedChanged
        If rbgTipoInterlock.Checked Then
            Me.rbgTipoStandard.Checked = False
        Else
            Me.rbgTipoStandard.Checked = True
        End If
    End Sub
End Class
