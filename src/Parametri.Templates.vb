' Exports template parameter rows to a semicolon-separated CSV file the user picks. The export
' button maps the combo's selected index to a parameter name, and TemplateEsporta queries the rows
' with that name and writes one line per row as name;ix1;val. The import button hands off to
' TemplateImporta.
Imports System.IO

Partial Public Class Parametri
    Inherits System.Windows.Forms.Form

#Region "Imp/Exp Template"
    Private Sub TemplateEsporta(ByVal TipoTemplate As String)
        Try
            Dim dset As New DataSet
            ' Single quotes in the name are doubled before it goes into the SQL literal, so O'K
            ' becomes O''K. When count is zero, the warning branch runs instead of the dialog.
            Dim count As Long = cu.readQuery("select * from tbl_xparameters where par='" & TipoTemplate.Replace("'", "''") & "'", dset)

            If count > 0 Then
                Dim sfd As New SaveFileDialog
                ' Cancelling the dialog, or an empty file name, returns without writing a file or
                ' showing a message.
                If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If Not sfd.FileName = "" Then
                        Dim rigabuf As String = ""
                        Dim txttmp As String = sfd.FileName
                        ' The extension is added only when ".csv" appears nowhere in the path,
                        ' compared without regard to case.
                        If Not txttmp.ToLowerInvariant().Contains(".csv") Then txttmp = txttmp + ".csv"
                        ' False makes an existing file be overwritten rather than appended to.
                        Dim sw As New StreamWriter(txttmp, False)

                        For Each dr As DataRow In dset.Tables(0).Rows
                            rigabuf = TipoTemplate & ";"

                            ' A null ix1 still writes its separator, so a row gives
                            ' TEMPLATETERMOSTATO;;5 and keeps three fields.
                            If Not IsDBNull(dr("ix1")) Then rigabuf = rigabuf & (dr("ix1") & ";") Else rigabuf += ";"
                            If Not IsDBNull(dr("val")) Then rigabuf = rigabuf & dr("val") Else rigabuf += ""

                            sw.WriteLine(rigabuf)
                        Next

                        sw.Flush()
                        sw.Close()

                        MsgBox(dd("ID_MSGPRT0062"), MsgBoxStyle.Information)
                    End If
                    Exit Sub
                End If
            Else
                MsgBox(dd("ID_MSGPRT0061"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Catch ex As Exception
            ' Exceptions from the query, file creation or writing all end here, with the exception
            ' text after a colon.
            MsgBox(dd("ID_MSGPRT0060") & ":" & ex.Message)
        End Try
    End Sub

    Private Sub btnTemplateExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateExport.Click
        If cmbTemplateTipo.Items.Count > 0 Then
            ' Index 0 selects TEMPLATETERMOSTATO and 1 selects TEMPLATEPAGINAGENERICA. Any other
            ' index, including -1 when nothing is selected, shows an error.
            Select Case cmbTemplateTipo.SelectedIndex
                Case 0
                    TemplateEsporta("TEMPLATETERMOSTATO")
                Case 1
                    TemplateEsporta("TEMPLATEPAGINAGENERICA")
                Case Else
                    MsgBox(dd("ID_MSGPRT0063"), MsgBoxStyle.Critical)
            End Select
        Else
            MsgBox(dd("ID_MSGPRT0064"), MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub btnTemplateImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateImport.Click

        TemplateImporta()

    End Sub

    Private Sub gbTemplateImpExp_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbTemplateImpExp.Enter

    End Sub
#End Region

End Class
