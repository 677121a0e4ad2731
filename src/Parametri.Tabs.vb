' Handles the save actions of the parameter form's tabs: each button copies control values into
' parameter objects, calls Salva on each in turn and closes the form, usually only after input
' checks pass. Logo images are encoded as PNG bytes by ImageToByte and written to a
' Tbl_FixedImages row keyed by a fixed ID; the row is created first and then updated with the
' bytes. The skin tab fills an image list and a list view together from a skin's thumbs folder, so
' each item's image index matches its thumbnail, and selecting an item loads the full preview.
' Other parts edit the project name and data logger settings, and import semicolon-separated
' template lines into tbl_xparameters.
Imports LannerenDBE

Partial Public Class Parametri
    Inherits System.Windows.Forms.Form

#Region "Classe Parametri"

#End Region

    ''' <summary>
    ''' Strips the folder and the last extension by working on the reversed path. For "C:\a\red.png"
    ''' the reversed text is "gnp.der\a\:C"; the first separator is at position 8, so Mid keeps
    ''' "gnp.der"; the dot is at 4, so Mid from 5 gives "der", and reversing gives "red". A name
    ''' with no dot comes back whole, because InStr returns 0 and Mid starts at 1.
    ''' </summary>
    Private Function FileName(ByVal Stringa As String) As String
        Stringa = StrReverse(Stringa)
        Stringa = Mid(Stringa, 1, InStr(Stringa, IO.Path.DirectorySeparatorChar, CompareMethod.Text) - 1)
        Stringa = Mid(Stringa, InStr(Stringa, ".", CompareMethod.Text) + 1)
        Return StrReverse(Stringa)
    End Function

    ''' <summary>
    ''' The stream is read with ToArray after Close, which MemoryStream still allows, so the
    ''' returned array holds the full PNG encoding.
    ''' </summary>
    Public Shared Function ImageToByte(img As System.Drawing.Image) As Byte()
        Dim mstream As New System.IO.MemoryStream()
        img.Save(mstream, System.Drawing.Imaging.ImageFormat.Png)
        mstream.Close()
        ImageToByte = mstream.ToArray
        mstream.Dispose()
    End Function

    ''' <summary>
    ''' The ID row is deleted and inserted again before the image update, so exactly one empty
    ''' MapImgLogo row exists when the bytes are written. Any exception shows the dd message
    ''' ID_MSGPRT0025 and returns False, which makes Button5_Click stop before saving the logo type.
    ''' </summary>
    Private Function SalvaMappeLogo() As Boolean

        Dim conn As FirebirdSql.Data.FirebirdClient.FbConnection = Nothing
        Try
            Dim qSelect As String
            qSelect = "DELETE from Tbl_FixedImages where ID='" & "MapImgLogo" & "'"
            cu.execQuery(qSelect)

            qSelect = "INSERT into Tbl_FixedImages (ID) VALUES('" & "MapImgLogo" & "')"
            cu.execQuery(qSelect)

            Dim img() As Byte
            ' The bytes come from a clone inside Using, so the control's own image is never
            ' encoded directly, and the copy is disposed once it is converted.
            Using imgCopy As System.Drawing.Image = Me.imgMapLogo.Image.Clone
                img = ImageToByte(imgCopy)
            End Using
            ' Depending on cu.IsDirectConnection, the bytes go either through a new FbConnection
            ' with a named parameter or through cu.execQueryVar with a positional ? placeholder;
            ' in both cases the binary value is passed as a parameter, not as SQL text.
            If cu.IsDirectConnection Then
                Dim conString As String = ""
                conString = cu.GetConnString

                conn = New FirebirdSql.Data.FirebirdClient.FbConnection(conString)
                conn.Open()

                Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand("UploadImage")
                cmd.Connection = conn
                cmd.CommandType = CommandType.Text
                cmd.CommandText = "update Tbl_FixedImages set Immagine=@imgsamgetimage where ID='MapImgLogo'"
                cmd.Parameters.AddWithValue("@imgsamgetimage", img)
                cmd.ExecuteNonQuery()
            Else
                Dim s = "update Tbl_FixedImages set Immagine=? where ID='MapImgLogo'"
                cu.execQueryVar(CStr(s), {img})
            End If

        Catch ex As Exception
            MessageBox.Show(dd("ID_MSGPRT0025") & " Error: " & ex.Message)
            Return False
        Finally
            ' conn is only set in the direct branch, so in the other branch, or when the failure
            ' comes before Open, this close is skipped.
            If Not IsNothing(conn) AndAlso conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If
        End Try


        Return True

    End Function

    ''' <summary>
    ''' With toDelete the ImgLogo row is removed. Otherwise a count query decides whether the row
    ''' must be inserted before the image bytes are written into it, so an existing row is updated
    ''' in place.
    ''' </summary>
    Private Function SalvaLogoGaltero(ByVal toDelete As Boolean) As Boolean
        Dim conn As FirebirdSql.Data.FirebirdClient.FbConnection = Nothing

        Try
            Dim qSelect As String

            If toDelete Then

                qSelect = "DELETE from Tbl_FixedImages where ID='" & "ImgLogo" & "'"
                cu.execQuery(qSelect)
                Return 0
            Else

                qSelect = "SELECT count(*) conteggio from Tbl_FixedImages where ID='" & "ImgLogo" & "'"
                Dim ds As New DataSet
                cu.readQuery(qSelect, ds)
                Dim karico As Boolean = False
                ' karico becomes True when any returned count is above zero, and then the INSERT
                ' below is skipped.
                For Each dr As DataRow In ds.Tables(0).Rows
                    If Convert.ToInt32(dr.Item("conteggio")) > 0 Then
                        karico = True
                    End If
                Next


                Dim img() As Byte
                Using imgCopy As System.Drawing.Image = Me.imgLogoII.Image.Clone
                    img = ImageToByte(imgCopy)
                End Using

                Dim conString As String = ""
                conString = cu.GetConnString

                conn = New FirebirdSql.Data.FirebirdClient.FbConnection(conString)
                conn.Open()
                If karico = False Then
                    qSelect = "INSERT into Tbl_FixedImages (ID) VALUES('" & "ImgLogo" & "')"
                    cu.execQuery(qSelect)
                End If
                Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand("UploadImage")
                cmd.Connection = conn
                cmd.CommandType = CommandType.Text
                cmd.CommandText = "update Tbl_FixedImages set Immagine=@imgsamgetimage where ID='ImgLogo'"
                cmd.Parameters.AddWithValue("@imgsamgetimage", img)
                cmd.ExecuteNonQuery()

            End If


        Catch ex As Exception
            MessageBox.Show(dd("ID_MSGPRT0025") & " Error: " & ex.Message)
            Return False
        Finally
            If Not IsNothing(conn) AndAlso conn.State <> ConnectionState.Closed Then
                conn.Close()
            End If
        End Try

        Return 0
    End Function

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The check comes before any Salva call, so a non-numeric limit saves neither the tag nor
        ' the limit.
        If Not IsNumeric(Me.txtCaricoLimite.Text) Then
            MsgBox(dd("ID_MSGPRT0001"), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        CaricoTag.Valore = strClean(Me.cmbCaricoTag.SelectedValue)
        CaricoTag.Salva()

        CaricoLimite.Valore = strClean(Me.txtCaricoLimite.Text)
        CaricoLimite.Salva()

        Me.Close()
    End Sub

    Private Sub cmbSkin_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSkin.SelectedIndexChanged
        AggiornaThumb()
    End Sub


    Private Sub AggiornaThumb()

        Try

            ' Both lists are cleared together, and images are added in the same order as items.
            ' This keeps each item's image index pointing at its own thumbnail.
            ilThumbs.Images.Clear()

            lvThumb.Items.Clear()
            ' The path is built from the selected skin name, so each skin has its own thumbs
            ' folder. If the folder is missing, the exception goes to the outer Catch, which
            ' leaves both lists empty and skips the preview reset.
            Dim filesList() As String = System.IO.Directory.GetFiles(Application.StartupPath & "/skin/" & Me.cmbSkin.SelectedItem & "/thumbs")

            If Not IsNothing(filesList) Then

                For t As Integer = 0 To filesList.GetLength(0) - 1
                    Try
                        ' The Bitmap copy is drawn before the source is disposed, so the file is
                        ' not kept open by the image list.
                        Using src As System.Drawing.Image = System.Drawing.Image.FromFile(filesList(t))
                            ilThumbs.Images.Add(New System.Drawing.Bitmap(src))
                        End Using
                    Catch ex As Exception
                        ' An unreadable file is skipped before its item is created, so the count
                        ' of images and items stays equal.
                        Continue For
                    End Try
                    ' Count - 1 is the index of the thumbnail just added; the full path goes into
                    ' Tag for the preview handler.
                    Dim lvi As New ListViewItem(FileName(filesList(t)), ilThumbs.Images.Count - 1)
                    lvi.Tag = filesList(t)
                    lvThumb.Items.Add(lvi)

                Next

            End If

            pbPreviewSkin.Image = Nothing

        Catch ex As Exception
        End Try

    End Sub

    Private Sub lvThumb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvThumb.SelectedIndexChanged
        If lvThumb.SelectedItems.Count > 0 Then
            ' The old preview is disposed only after the PictureBox holds the new bitmap, so the
            ' control never shows a disposed image.
            Dim oldPreview As System.Drawing.Image = pbPreviewSkin.Image
            Using src As System.Drawing.Image = System.Drawing.Image.FromFile(lvThumb.SelectedItems(0).Tag)
                pbPreviewSkin.Image = New System.Drawing.Bitmap(src)
            End Using
            If oldPreview IsNot Nothing Then oldPreview.Dispose()
        End If

    End Sub


    Private Sub btnSalvaInterfaccia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaInterfaccia.Click
        Skin.Valore = (Me.cmbSkin.SelectedItem)
        Skin.Salva()
        ' The skin is applied right after it is saved, using the value just stored.
        Call SetSkin(Skin.Valore)


        ' The logo is written only when the setting is "1" and an image is loaded; in every other
        ' case the stored ImgLogo row is deleted.
        If My.Settings.EnableChIILogoGALTERO = "1" And Not (Me.imgLogoII.Image Is Nothing) Then
            SalvaLogoGaltero(False)
        Else
            SalvaLogoGaltero(True)
        End If
        Me.Close()
    End Sub


    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' The checkboxes are stored as 1 or 0.
        MMAudio.Valore = IIf(CBAudio.Checked, 1, 0)
        MMAudio.Salva()

        MMVideo.Valore = IIf(CBVideo.Checked, 1, 0)
        MMVideo.Salva()

        Mp3Path.Valore = (Me.txtMp3Path.Text)
        Mp3Path.Salva()

        StreamingPath.Valore = (Me.txtStreamingPath.Text)
        StreamingPath.Salva()
        Me.Close()
    End Sub

    Private Sub LinguaLoad()
        Dim sql = "SELECT ID, LANG Lang FROM Tbl_Lingua where Attiva=1"
        ' Lingua is created fresh on each load with the name "Lang" before the query runs.
        Lingua = New Parameters("Lang")

        Dim ds As DataSet
        ds = New DataSet
        Try
            ' If the query fails, ds has no tables, so Tables(0) below throws and the empty Catch
            ' leaves the combo unbound.
            cu.readQuery(sql, ds)
        Catch ex As Exception
            MsgBox("Errore caricamento lingue: " & ex.Message)
        End Try

        Try
            Me.cmbLingua.DataSource = ds.Tables(0)
            Me.cmbLingua.DisplayMember = "Lang"
            Me.cmbLingua.ValueMember = "ID"
        Catch ex As Exception
        End Try

        Try

        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnSalvaLingua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaLingua.Click
        Lingua.Valore = (Me.cmbLingua.SelectedValue)
        Lingua.Salva()
        EnableMultiLanguage.Valore = IIf(Me.cbEnableMultiLanguag.Checked, 1, 0)
        EnableMultiLanguage.Salva()
        Me.Close()

    End Sub

    Private Sub TabPage5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage5.Click

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' Both parameter objects are created on demand with their names if they were not loaded
        ' earlier.
        If IsNothing(MapIconSize) Then
            MapIconSize = New Parameters
            MapIconSize.Parametro = "MapIconSize"
        End If
        MapIconSize.Valore = strClean(Me.cmbMappeDimIcone.Text)
        MapIconSize.Salva()


        ' Icon size and weather ID are saved before the logo checks, so they stay saved even when
        ' a check below exits.
        If IsNothing(MapMeteoID) Then
            MapMeteoID = New Parameters
            MapMeteoID.Parametro = "MapMeteoID"
        End If
        MapMeteoID.Valore = strClean(Me.txtMappeMeteoID.Text)
        MapMeteoID.Salva()

        ' Index 0 means no image logo; any higher index needs an image loaded, otherwise the save
        ' stops here.
        If Me.cmbMappeLogoType.SelectedIndex > 0 And (IsNothing(Me.imgMapLogo.Image)) Then
            MessageBox.Show(dd("ID_MSGPRT0026"))
            Exit Sub
        End If
        If Me.cmbMappeLogoType.SelectedIndex > 0 Then
            If Me.SalvaMappeLogo() = False Then
                Exit Sub
            End If
        End If


        ' The stored type is one-based: index 0 saves "1" and index 2 saves "3". It is reached
        ' only after any needed logo was written without error.
        MapLogoType.Valore = Convert.ToString(Me.cmbMappeLogoType.SelectedIndex + 1)
        MapLogoType.Salva()



        MapLogoFor.Valore = Convert.ToString(Me.txtMappeLogoScrittaFor.Text)
        MapLogoFor.Salva()


        MapBkgColor.Valore = Convert.ToString(Me.txtMappeColor.Text)
        MapBkgColor.Salva()

        Me.Close()
    End Sub


    Private Sub TabPage6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage6.Click

    End Sub

    Private Sub btMappeLogoFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMappeLogoFileOpen.Click
        Dim myStream As System.IO.Stream = Nothing

        ' The file is opened inside Try and read inside Finally, so the image is read only when
        ' OpenFile returned a stream.
        If Me.OpenFileDialogMappeLogo.ShowDialog = Windows.Forms.DialogResult.OK Then

            Try
                myStream = Me.OpenFileDialogMappeLogo.OpenFile()

            Catch Ex As Exception

                MessageBox.Show("Cannot read file from disk. Error: " & Ex.Message)

            Finally

                ' Check this file stream isn't null.
                If Not (myStream Is Nothing) Then
                    Try
                        Using logoImg As Image = Image.FromStream(myStream)

                            ' The map logo may be at most 220 by 50 pixels; a 221-pixel-wide image
                            ' is rejected and the current logo stays as it is.
                            If logoImg.Height > 50 Or logoImg.Width > 220 Then
                                MessageBox.Show(dd("ID_MSGPRT0027"))
                            Else

                                ' A Bitmap copy is kept because logoImg is disposed and the stream
                                ' is closed right after.
                                Me.imgMapLogo.Image = New Bitmap(logoImg)

                            End If
                        End Using
                    Catch ex As Exception
                        MessageBox.Show("Cannot read file from disk. Error: " & ex.Message)
                    Finally
                        myStream.Close()
                    End Try
                End If
            End Try

        End If
    End Sub

    Private Sub btMappeColorChooser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMappeColorChooser.Click
        ' The dialog starts from the current color text; text that FromHtml cannot read is ignored
        ' and the dialog keeps its previous color.
        If Me.txtMappeColor.Text <> "" Then
            Try
                Me.ColorDialog1.Color = ColorTranslator.FromHtml(Me.txtMappeColor.Text)
            Catch ex As Exception
            End Try
        End If


        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' For an opaque color, ToArgb in hex has eight digits AARRGGBB, and Substring(2, 6)
            ' drops the alpha: red gives FFFF0000, which becomes "#FF0000".
            Me.txtMappeColor.Text = "#" + Me.ColorDialog1.Color.ToArgb.ToString("X").Substring(2, 6)
            Me.imgMapLogo.BackColor = Me.ColorDialog1.Color
        End If

    End Sub

    Private Sub btCaricaLogoII_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCaricaLogoII.Click

        Dim myStream As System.IO.Stream = Nothing

        If Me.OpenFileDialogMappeLogo.ShowDialog = Windows.Forms.DialogResult.OK Then

            Try
                myStream = Me.OpenFileDialogMappeLogo.OpenFile()

            Catch Ex As Exception

                MessageBox.Show("Cannot read file from disk. Error: " & Ex.Message)

            Finally

                ' Check this file stream isn't null.
                If Not (myStream Is Nothing) Then
                    Try
                        Using logoImg As Image = Image.FromStream(myStream)

                            ' The second logo has a smaller limit than the map logo, 120 by 40
                            ' pixels.
                            If logoImg.Height > 40 Or logoImg.Width > 120 Then
                                MessageBox.Show(dd("ID_MSGPRT0027"))
                            Else

                                Me.imgLogoII.Image = New Bitmap(logoImg)

                            End If
                        End Using
                    Catch ex As Exception
                        MessageBox.Show("Cannot read file from disk. Error: " & ex.Message)
                    Finally
                        myStream.Close()
                    End Try
                End If
            End Try

        End If


    End Sub

    Private Sub btTabProgect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTabProgect.Click
        'add protection to SQL injection
        Dim ProjectNametoSave As String = txtProjectName.Text.Replace("'", "''")
        Try
            ' This only updates an existing row; CaricaNomeProgetto inserts the ProjectName row
            ' when none exists.
            Dim q As String = "UPDATE Tbl_Parameters set VAL = '" & ProjectNametoSave & "' WHERE PAR = 'ProjectName'"
            cu.execQuery(q)
            ' The main form's title is refreshed after the name is stored, and the form closes
            ' only if both steps succeed.
            My.Forms.FormPrincipale.ImpostaTitoloForm()

            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message)
        End Try

    End Sub

    Private Function CaricaNomeProgetto() As String
        Dim sql As String = "select VAL from Tbl_Parameters where PAR = 'ProjectName'"

        Dim ds As DataSet
        ds = New DataSet
        cu.readQuery(sql, ds)
        ' With no stored name, the dd text ID_MSGMAF0033 is saved as the default, with its quotes
        ' doubled, and returned; otherwise the first row's VAL is returned.
        If ds.Tables(0).Rows.Count <= 0 Then
            cu.execQuery("INSERT INTO Tbl_Parameters (PAR, VAL) VALUES ( 'ProjectName' , '" & CStr(dd("ID_MSGMAF0033")).Replace("'", "''") & "' ) ")
            Return dd("ID_MSGMAF0033")
        Else
            Return ds.Tables(0).Rows(0).Item("VAL").ToString
        End If
    End Function
    Private Sub TabPageProgetto_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPageProgetto.Enter
        Me.txtProjectName.Focus()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDLSsave.Click
        ' Every check below runs only in remote mode; in local mode the mode is cleared and the
        ' fields are saved without validation.
        If chkDLModoRemoto.CheckState = CheckState.Checked Then

            If Me.txtDLHistoricKeepData.Text <> "" Then
                If Not IsNumeric(Me.txtDLHistoricKeepData.Text) Then
                    MsgBox(dd("ID_MSGPRT0050"))
                    Exit Sub
                ElseIf Me.txtDLHistoricKeepData.Text.Contains(",") Or Me.txtDLHistoricKeepData.Text.Contains(".") = True Then
                    MsgBox(dd("ID_MSGPRT0051"))
                    Exit Sub
                ElseIf Double.Parse(Me.txtDLHistoricKeepData.Text) <= 0 Then
                    MsgBox(dd("ID_MSGPRT0052"))
                    Exit Sub
                End If
            End If


            ' A master address is required; the two send intervals may be empty, but when filled
            ' they must be numeric and have no separator.
            If Me.txtDLMasterAddress.Text = "" Then
                MsgBox(dd("ID_MSGPRT0041"))
                Exit Sub
            ElseIf Me.txtDLEventSendInterval.Text <> "" Then
                If Not IsNumeric(Me.txtDLEventSendInterval.Text) Then
                    MsgBox(dd("ID_MSGPRT0042"))
                    Exit Sub
                ElseIf Me.txtDLEventSendInterval.Text.Contains(",") Or Me.txtDLEventSendInterval.Text.Contains(".") = True Then
                    MsgBox(dd("ID_MSGPRT0043"))
                    Exit Sub
                End If
            End If

            If Me.txtDLAlarmSendinterval.Text <> "" Then
                If Not IsNumeric(Me.txtDLAlarmSendinterval.Text) Then
                    MsgBox(dd("ID_MSGPRT0044"))
                    Exit Sub
                ElseIf Me.txtDLAlarmSendinterval.Text.Contains(",") Or Me.txtDLAlarmSendinterval.Text.Contains(".") = True Then
                    MsgBox(dd("ID_MSGPRT0045"))
                    Exit Sub
                End If
            End If

            LoggerMasterAddress.Valore = Me.txtDLMasterAddress.Text
            LoggerMasterAddress.Salva()

            LoggerEventSendInterval.Valore = Me.txtDLEventSendInterval.Text
            LoggerEventSendInterval.Salva()

            LoggeralarmSendInterval.Valore = Me.txtDLAlarmSendinterval.Text
            LoggeralarmSendInterval.Salva()

            ' "R" marks remote mode, and the empty string saved in the Else branch marks that it
            ' is off.
            LoggerMode.Valore = "R"
            LoggerMode.Salva()
        Else

            LoggerMode.Valore = ""
            LoggerMode.Salva()

        End If
        ' An empty retention value is saved as "365" in both modes.
        If Me.txtDLHistoricKeepData.Text = "" Then
            Me.txtDLHistoricKeepData.Text = "365"
        End If

        LoggerHistoricKeepData.Valore = Me.txtDLHistoricKeepData.Text
        LoggerHistoricKeepData.Salva()

        Me.Close()


    End Sub

    Private Sub chkCollectorMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub chkModoRemoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDLModoRemoto.CheckedChanged
        ' The remote parameters group can only be edited while the checkbox is checked.
        If chkDLModoRemoto.CheckState = CheckState.Checked Then
            gbDLRemoteModeParameters.Enabled = True

        Else
            gbDLRemoteModeParameters.Enabled = False

        End If
    End Sub

    Private Sub TemplateImporta()
        Dim myStream As System.IO.StreamReader = Nothing
        Dim OpenFileDialog As New OpenFileDialog
        Dim rowv As String
        Dim qins As String = ""
        Dim pval As String = ""

        ' Each line reads as "par;ix1;value". The value is everything after the second semicolon,
        ' so it may hold more semicolons: "Color;Main;#FF;00" gives par Color, ix1 Main and value
        ' "#FF;00".
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            If OpenFileDialog.FileName.Trim <> "" Then

                Dim sovrascrivi As Boolean = False
                ' The answer is asked once before reading and applies to every line that already
                ' has a par and ix1 entry.
                Dim rSovrascrivi As MsgBoxResult = MsgBox(dd("ID_MSGPRT0065"), MsgBoxStyle.YesNo + MsgBoxStyle.Critical)
                If rSovrascrivi = MsgBoxResult.Yes Then sovrascrivi = True

                Try
                    myStream = New System.IO.StreamReader(OpenFileDialog.FileName, True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try

                rowv = ""
                qins = ""
                Dim ppar As String = ""

                While Not myStream.EndOfStream
                    Try
                        rowv = ""
                        rowv = myStream.ReadLine
                        ' Any line with fewer than two semicolons, blank lines included, ends the
                        ' whole import; rows written before it stay.
                        If rowv.Split(";").Length < 3 Then
                            MsgBox(dd("ID_MSGPRT0066"), MsgBoxStyle.Critical)
                            myStream.Close()
                            Exit While
                        Else
                            ppar = rowv.Split(";")(0).Replace("'", "''")
                            pval = rowv.Substring(rowv.IndexOf(";") + 1)
                            pval = pval.Substring(pval.IndexOf(";") + 1).Replace("'", "''")

                        End If

                        If rowv.Trim <> "" Then

                            qins = "select * from tbl_xparameters where par='" & ppar & "' and ix1='" & rowv.Split(";")(1).Replace("'", "''") & "'"
                            Dim dsverifica As New DataSet
                            ' A result above zero is taken to mean the par and ix1 pair already
                            ' exists; it is updated only when overwrite was chosen and skipped
                            ' otherwise.
                            If cu.readQuery(qins, dsverifica) > 0 Then
                                qins = ""
                                If sovrascrivi = True Then
                                    qins = "update tbl_xparameters set val='" & pval & "' where par='" & ppar & "' and ix1='" & rowv.Split(";")(1).Replace("'", "''") & "'"
                                End If
                            Else
                                ' New entries are inserted with an empty ix2.
                                qins = "insert into tbl_xparameters (par,ix1,ix2,val) values('" & ppar & "','" & rowv.Split(";")(1).Replace("'", "''") & "','','" & pval & "')"

                            End If

                            If qins <> "" Then cu.execQuery(qins)
                        End If
                    Catch ex As Exception
                        ' A database or read error ends the loop, and the lines already handled
                        ' are kept.
                        MsgBox(dd("ID_MSGPRT0067") & ":" & ex.Message)
                        myStream.Close()
                        Exit While
                    End Try

                End While
                myStream.Close()

                ' The completion message is shown whether the loop reached the end of the file or
                ' stopped early.
                MsgBox(dd("ID_MSGPRT0068"), MsgBoxStyle.Information)

            End If
        End If
    End Sub

End Class
