' Two shutter setup dialogs built on ZenleLin.Tapparella each fill two combo boxes with tag
' descriptions read from tbl_tags, select the tags already named in the Tags string, and write the
' chosen pair back into Tags. CaricaTags runs its queries into the shared ds dataset and turns
' each row id into a description through TD. CreaStringa later maps the shown descriptions back to
' ids through that same TD, so CaricaTags must run first. Tags has the form KEY:id; where COM is
' the down combo and STS or SOR is the up combo.
Imports System.Data.OleDb

Friend Class TapparellaConAlzoAbbasso
    Inherits ZenleLin.Tapparella
    Public Sub New(ByVal Tags As String)
        MyBase.New(Tags)
        showGruppoTipo = False
        Label1.Text = dic("ID_MSGTAP0008")
        Label2.Text = dic("ID_MSGTAP0009")
        Text = dic("ID_MSGTAP0010")
    End Sub
    Protected Overrides Sub CaricaTags()
        Dim sqlstring, valore As String
        TD = New ZenleLin.TagDescription
        ' The two lists are pasted straight into the SQL IN clause. typesALL also holds the input
        ' types DI and AI, so the up combo can offer status inputs. typesOUT leaves them out, so
        ' the down combo offers only output types.
        Dim typesALL As Object = "('DO','DI','AO','AI','BTLUCI','BTLUCIAMB','BTLUCIGR','DIMMER','DIMMER DFDM/DFDI','DIMMER DFDV','DO (DIMMER DFDV)','DV', 'EL DIMMER','EL GRUPPO','HELVAR GROUP','KNXDIMMER','KNXLUCE','KNXLUCEGR','ONOFF BITAG','PULSE','TZONA','WDB DIMMER','WDB GRUPPO')"
        Dim typesOUT As Object = "('DO','AO','BTLUCI','BTLUCIAMB','BTLUCIGR','DIMMER','DIMMER DFDM/DFDI','DIMMER DFDV','DO (DIMMER DFDV)','DV', 'EL DIMMER','EL GRUPPO','HELVAR GROUP','KNXDIMMER','KNXLUCE','KNXLUCEGR','ONOFF BITAG','PULSE','TZONA','WDB DIMMER','WDB GRUPPO')"
        sqlstring = "select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type in " & typesALL & " "
        cu.readQuery(sqlstring, ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(dr("id")))
        Next
        ' Clearing the tables means that Tables(0) in the next loop refers to the second query's
        ' rows rather than the first.
        ds.Tables.Clear()

        sqlstring = "select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type IN " & typesOUT & " "
        cu.readQuery(sqlstring, ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            cmbScende.Items.Add(TD.TagDescriptionByID(dr("id")))
        Next

        ' Setting SelectedIndex to 0 on an empty combo throws. The exception is swallowed, so an
        ' empty query result just leaves that combo with no selection.
        Try
            cmbScende.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbSale.SelectedIndex = 0
        Catch ex As Exception

        End Try
        If Tags <> "" Then
            ' For example, "COM:12;STS:7;" splits into "COM:12", "STS:7" and a trailing empty
            ' entry, which the check below skips.
            Dim a() As String = Split(Tags, ";")
            For k As Integer = 0 To a.GetLength(0) - 1
                If a(k) <> "" Then
                    ' The key is the text before the first colon, and the id is everything after
                    ' it.
                    Dim chiave As String = Mid(a(k), 1, InStr(a(k), ":") - 1)
                    If chiave = "STS" Then
                        Try
                            valore = Mid(a(k), InStr(a(k), ":") + 1)
                            ' Setting Text to the description picks the matching item. Any
                            ' exception from an unknown id is ignored, so the first item chosen
                            ' above stays selected.
                            cmbSale.Text = TD.TagDescriptionByID(valore)

                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "COM" Then
                        Try
                            valore = Mid(a(k), InStr(a(k), ":") + 1)
                            cmbScende.Text = TD.TagDescriptionByID(valore)

                        Catch ex As Exception

                        End Try

                    End If
                End If
            Next
        End If
    End Sub
    Protected Overrides Function CreaStringa() As Boolean
        ' If either combo is blank, the function returns False and Tags is left unchanged.
        If cmbScende.Text = "" Then
            Return False
        End If
        If cmbSale.Text = "" Then
            Return False
        End If

        Dim errore As Boolean
        errore = False
        ' With down id 12 and up id 7, Tags becomes "COM:12;STS:7;", which CaricaTags can parse
        ' back.
        Tags = "COM:" + TD.TagIDByDescription(cmbScende.Text) + ";"
        Tags = Tags + "STS:" + TD.TagIDByDescription(cmbSale.Text) + ";"
        Return True

    End Function

End Class

Friend Class TapparellaSemplice
    Inherits ZenleLin.Tapparella
    Public Sub New(ByVal Tags As String)
        MyBase.New(Tags)
        showGruppoTipo = False
        Text = dic("ID_MSGTAP0011")
    End Sub
    Protected Overrides Sub CaricaTags()
        Dim sqlstring, valore As String
        TD = New ZenleLin.TagDescription
        ' In this class both combos list only AO tags, so the same query runs twice.
        sqlstring = "select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type='AO' "
        cu.readQuery(sqlstring, ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            cmbSale.Items.Add(TD.TagDescriptionByID(dr("id")))
        Next
        ds.Tables.Clear()

        sqlstring = "select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where type='AO' "
        cu.readQuery(sqlstring, ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            cmbScende.Items.Add(TD.TagDescriptionByID(dr("id")))
        Next
        Try
            cmbScende.SelectedIndex = 0
        Catch ex As Exception

        End Try
        Try
            cmbSale.SelectedIndex = 0
        Catch ex As Exception

        End Try
        If Tags <> "" Then
            Dim a() As String = Split(Tags, ";")
            ' The keys here are SOR for the up combo and COM for the down combo. Any other key is
            ' ignored.
            For k As Integer = 0 To a.GetLength(0) - 1
                If a(k) <> "" Then
                    Dim chiave As String = Mid(a(k), 1, InStr(a(k), ":") - 1)
                    If chiave = "SOR" Then
                        Try
                            valore = Mid(a(k), InStr(a(k), ":") + 1)
                            cmbSale.Text = TD.TagDescriptionByID(valore)

                        Catch ex As Exception

                        End Try

                    ElseIf chiave = "COM" Then
                        Try
                            valore = Mid(a(k), InStr(a(k), ":") + 1)
                            cmbScende.Text = TD.TagDescriptionByID(valore)

                        Catch ex As Exception

                        End Try

                    End If
                End If
            Next
        End If
    End Sub
    Protected Overrides Function CreaStringa() As Boolean
        If cmbScende.Text = "" Then
            Return False
        End If
        If cmbSale.Text = "" Then
            Return False
        End If

        Dim errore As Boolean
        errore = False
        ' Choosing the same tag for both directions shows an error. The function then ends without
        ' a Return, so VB returns False and Tags keeps its old value.
        If cmbSale.Text = cmbScende.Text Then
            errore = True
        End If
        If errore Then
            MsgBox(dic("ID_MSGTAP0002"), vbCritical)
        Else
            ' SOR is written before COM. CaricaTags matches entries by key, so the order does not
            ' matter when the string is read back.
            Tags = "SOR:" + TD.TagIDByDescription(cmbSale.Text) + ";"
            Tags = Tags + "COM:" + TD.TagIDByDescription(cmbScende.Text) + ";"
            Return True
        End If

    End Function

End Class
