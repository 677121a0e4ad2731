' Loads the e-mail (SMTP) and SMS service notification settings, plus a generic ENGINESYSTEM
' value, from tbl_xparameters into the form, and writes them back on save. Each setting is one row
' keyed by PAR, ix1 and ix2, with its text in VAL, and this form uses ix1 '1' throughout. On Load,
' the captions are set from dd keys and then LoadParameters fills the fields. Save runs
' SaveXParameter once per field, shows a message and closes the form.
Imports EasyLook.EasyLookDBEngine

Public Class NotificheParametri

    ''' <summary>
    ''' Provides the background colour that is applied to the form when it loads.
    ''' </summary>
    Private stile As New Stile

    ''' <summary>
    ''' Captions are set before any values are read, so the labels are in place even if a query
    ''' leaves a field at its designer value.
    ''' </summary>
    Private Sub NotificheParametri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BackColor = stile.WindowControlColor

        Text = dd("ID_MSGPAZ0001")

        groupboxEmail.Text = dd("ID_MSGPAZ0002")
        groupboxSMS.Text = dd("ID_MSGPAZ0003")

        lblMailSender.Text = dd("ID_MSGPAZ0012")
        lblMAILSMTPServer.Text = dd("ID_MSGPAZ0004")
        lblMAILSMTPPort.Text = dd("ID_MSGPAZ0005")
        lblMAILAUTH.Text = dd("ID_MSGPAZ0006")
        lblMAILUser.Text = dd("ID_MSGPAZ0007")
        lblMAILSMTPpwd.Text = dd("ID_MSGPAZ0008")

        lblSMSUser.Text = dd("ID_MSGPAZ0009")
        lblSMSPwd.Text = dd("ID_MSGPAZ0010")
        lblSMSType.Text = dd("ID_MSGPAZ0013")
        lblSenderNum.Text = dd("ID_MSGPAZ0014")

        btnSave.Text = dd("ID_MSGAMB0040")
        btCancel.Text = dd("ID_MSGIMP0012")

        LoadParameters()
    End Sub

    Private Sub LoadParameters()
        ' One DataSet is reused for every lookup. Tables.Clear runs between queries so that
        ' Tables(0) holds the current query's result and not the previous one.
        Dim rs As New DataSet
        ' Every lookup follows the same pattern. A positive readQuery result means the first cell
        ' of the first row is read. If that cell is DBNull, or the result is not positive, the
        ' field keeps whatever it already held.
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMSSERVICE' and ix1='1' and ix2='USERNAME'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtSMSUser.Text = rs.Tables(0).Rows(0).Item(0)
        End If
        rs.Tables.Clear()
        
        If cu.readQuery("select VAL from tbl_xparameters where PAR='GENERIC' and ix1='1' and ix2='ENGINESYSTEM'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtEngineSystem.Text = rs.Tables(0).Rows(0).Item(0)
        End If
        rs.Tables.Clear()
        
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMSSERVICE' and ix1='1' and ix2='PASSWORD'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtSMSpwd.Text = rs.Tables(0).Rows(0).Item(0)
        End If
        rs.Tables.Clear()
        ' Only SMSTYPE has a fallback. When the query result is not positive the field gets
        ' send_sms_classic. A row whose VAL is NULL leaves the field unchanged and does not
        ' trigger the fallback.
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMSSERVICE' and ix1='1' and ix2='SMSTYPE'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtSMSType.Text = rs.Tables(0).Rows(0).Item(0)
        Else
            txtSMSType.Text = "send_sms_classic"
        End If


        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMSSERVICE' and ix1='1' and ix2='SENDERNUMBER'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtSenderNum.Text = rs.Tables(0).Rows(0).Item(0)
        End If

        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMTP' and ix1='1' and ix2='SENDER'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtMAILSender.Text = rs.Tables(0).Rows(0).Item(0)
        End If

        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMTP' and ix1='1' and ix2='ADDRESS'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtMAILSMTPServer.Text = rs.Tables(0).Rows(0).Item(0)
        End If

        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMTP' and ix1='1' and ix2='PORT'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtMAILSMTPPort.Text = rs.Tables(0).Rows(0).Item(0)
        End If

        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMTP' and ix1='1' and ix2='AUTH'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then cmbMAILAuthType.Text = rs.Tables(0).Rows(0).Item(0)
        End If

        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMTP' and ix1='1' and ix2='USERNAME'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtMAILUser.Text = rs.Tables(0).Rows(0).Item(0)
        End If
        rs.Tables.Clear()
        If cu.readQuery("select VAL from tbl_xparameters where PAR='SMTP' and ix1='1' and ix2='PASSWORD'", rs) > 0 Then
            If Not IsDBNull(rs.Tables(0).Rows(0).Item(0)) Then txtMAILpwd.Text = rs.Tables(0).Rows(0).Item(0)
        End If
        ' This check runs after loading, so it covers a missing row, a NULL VAL and a stored empty
        ' string alike. For example, VAL '' leaves the box as "" and the box then becomes "25".
        If txtMAILSMTPPort.Text = "" Then
            txtMAILSMTPPort.Text = "25"
        End If

        CheckAuthType()
    End Sub

    Private Sub CheckAuthType()


    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveParameters()
    End Sub

    ''' <summary>
    ''' Deletes any rows for the key and then inserts a single new row, so after this call the key
    ''' has exactly one value. Single quotes are doubled in every part, so a'b is written as 'a''b'.
    ''' The two statements run separately, so if the insert fails the key is left with no row.
    ''' </summary>
    Public Sub SaveXParameter(ByVal par As String, ByVal ix1 As String, ByVal ix2 As String, ByVal value As String)
        Dim strQuery As String
        strQuery = "delete from tbl_xparameters where PAR = '" & Replace(par, "'", "''") & "' and ix1 = '" & Replace(ix1, "'", "''") & "' and ix2 = '" & Replace(ix2, "'", "''") & "'"
        cu.execQuery(strQuery)

        strQuery = "insert into tbl_xparameters (PAR, ix1, ix2, VAL) VALUES ('" & Replace(par, "'", "''") & "', '" & Replace(ix1, "'", "''") & "', '" & Replace(ix2, "'", "''") & "' , '" & Replace(value, "'", "''") & "' )"
        cu.execQuery(strQuery)
    End Sub

    Function GetNextIX1Parameter(ByVal par As String) As Integer

        Try
            Dim rs As New DataSet
            ' Returns one more than the highest ix1, cast to int, among the rows whose PAR is SMS
            ' or EMAIL. With ix1 values 1 and 3 the result is 4. With no such rows COALESCE gives
            ' 0, so the result is 1.
            Dim str As String = "select 1+COALESCE(max(cast(Ix1 as int)), 0) from tbl_Xparameters WHERE PAR IN('SMS','EMAIL')"
            cu.readQuery(str, rs)
            Return rs.Tables(0).Rows(0).Item(0)
        Catch ex As Exception
            ' Any exception while querying or reading the result returns "0", which is converted
            ' to the Integer 0.
            Return "0"
        End Try

    End Function

    ''' <summary>
    ''' Writes eleven keys in order, but only when ControllaCampi returns True. The confirmation
    ''' message and Close come after the last write.
    ''' </summary>
    Private Sub SaveParameters()
        If ControllaCampi() Then
            SaveXParameter("GENERIC", "1", "ENGINESYSTEM", txtEngineSystem.Text)
            SaveXParameter("SMTP", "1", "SENDER", txtMAILSender.Text)
            SaveXParameter("SMTP", "1", "PASSWORD", txtMAILpwd.Text)
            SaveXParameter("SMTP", "1", "USERNAME", txtMAILUser.Text)
            SaveXParameter("SMTP", "1", "AUTH", cmbMAILAuthType.Text)
            SaveXParameter("SMTP", "1", "ADDRESS", txtMAILSMTPServer.Text)
            SaveXParameter("SMTP", "1", "PORT", txtMAILSMTPPort.Text)

            SaveXParameter("SMSSERVICE", "1", "PASSWORD", txtSMSpwd.Text)
            SaveXParameter("SMSSERVICE", "1", "USERNAME", txtSMSUser.Text)
            SaveXParameter("SMSSERVICE", "1", "SMSTYPE", txtSMSType.Text)
            SaveXParameter("SMSSERVICE", "1", "SENDERNUMBER", txtSenderNum.Text)
            MsgBox(dd("ID_MSGPAZ0011"))
            Close()
        End If
    End Sub

    Private Function ControllaCampi() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Runs CheckAuthType again on each selection change, just as LoadParameters runs it once after
    ''' the AUTH value has been loaded.
    ''' </summary>
    Private Sub cmbMAILAuthType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMAILAuthType.SelectedIndexChanged
        CheckAuthType()
    End Sub

    Private Sub txtMAILSMTPPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMAILSMTPPort.TextChanged

    End Sub

    Private Sub txtMAILSMTPServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMAILSMTPServer.TextChanged

    End Sub

    Private Sub lblMAILSMTPServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblMAILSMTPServer.Click

    End Sub

    ''' <summary>
    ''' Closes without saving, so any edits are discarded and tbl_xparameters is not changed.
    ''' </summary>
    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Close()
    End Sub
End Class
