' Saves and loads the map editor's project between the in-memory ProgettoGalteroSetup tables and
' the tbl_mappeambienti and tbl_mappecontrolli database tables. SalvaProgetto writes each map row
' inside one transaction, rewrites every control row, and shrinks and JPEG-encodes each map image
' into immagine2 before deleting map rows no longer in memory. ApriProgetto replaces
' ProgettoGalteroSetup with a fresh ProgettoGalteroMap, then loads maps in ordine order, then
' controls, then images, and raises progressivooggetto to the highest object number found. The
' MapTypeExists and UseMultiLangControls flags decide which extra columns both directions read and
' write.
Imports System.IO
Imports System.IO.Ports
Imports OmniconDBE
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Globalization
Imports ZenleLin.EngineLayout
Imports FirebirdSql.Data.FirebirdClient
Imports System.Management
Imports EIBA.Interop.Falcon
Imports ScintillaNET
Imports System.Web.Script.Serialization

Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    Private Sub SalvaProgetto()
        ' The wait form is made topmost and its label refreshed explicitly so the text is drawn
        ' before the long database work starts.
        Dim frmAttesaApertura = New frmAttesa
        frmAttesaApertura.Label1.Text = dd("ID_MSGMD10015")
        frmAttesaApertura.Label1.Refresh()
        frmAttesaApertura.Text = dd("ID_MSGMD10015")
        frmAttesaApertura.TopMost = True
        frmAttesaApertura.Show()
        frmAttesaApertura.Label1.Refresh()

        Dim opzione As Integer
        Dim maxid As Integer
        Dim strSQLCustom As String = ""
        Dim connstr As String = ""
        connstr = cu.GetConnString()

        ' Everything up to CommitTransaction is one transaction; each failure path rolls back,
        ' hides the wait form and returns without clearing definitoDaSalvare.
        cu.BeginTransaction()

        Try
            Dim ds As DataSet
            ' All control rows are cleared up front and re-inserted per map in the loop, so only
            ' controls belonging to a map still in TabellaAmbienti survive the save.
            cu.execQuery("delete from tbl_mappecontrolli")

            ds = New DataSet
            cu.readQuery("select COALESCE(MAX(ID),0) MASSIMO from tbl_mappeambienti", ds)
            maxid = ds.Tables(0).Rows(0).Item("MASSIMO")
            opzione = maxid + 1
            Dim conto As Integer = 0
            Dim listanuovaid As String = ""

            ' With no maps in memory the loop never runs and listanuovaid stays empty, so the
            ' final delete is skipped; this branch is what empties the table in that case.
            If ProgettoGalteroSetup.TabellaAmbienti.Rows.Count <= 0 Then
                cu.execQuery("delete from tbl_mappeambienti")
            End If

            For Each r As DataRow In ProgettoGalteroSetup.TabellaAmbienti.Rows
                ' Accumulates a list such as ",'3','7'"; the leading comma is dropped before the
                ' final delete.
                listanuovaid = listanuovaid & ",'" & r("id") & "'"
                Try
                    ' ImageIsNew values 0, 1 and 2 replace the row by delete-then-insert; any
                    ' other value updates descrizione, idtelecamera and ordine in place. ordine is
                    ' conto, the row's position in TabellaAmbienti, so the third row saves '2'.
                    Select Case ProgettoGalteroSetup.ImageIsNew(r("id"))
                        Case 0, 1, 2
                            cu.execQuery("delete from tbl_mappeambienti where id='" & r("id") & "'")
                            If UseMultiLangControls Then
                                strSQLCustom = "insert into tbl_mappeambienti (id,descrizione,idtelecamera,ordine,DSC1,DSC2,DSC4,DSC7,DSC8) values(" & r("id") & ", '" & r("descrizione").ToString.Replace("'", "''") & "','" & r("IDTelecamera").ToString().Replace("'", "''") & "','" & conto.ToString() & "', " & " '" & r("DSC1").ToString.Replace("'", "''") & "', " & " '" & r("DSC2").ToString.Replace("'", "''") & "', " & " '" & r("DSC4").ToString.Replace("'", "''") & "', " & " '" & r("DSC7").ToString.Replace("'", "''") & "', " & " '" & r("DSC8").ToString.Replace("'", "''") & "' " & " )"
                            Else
                                strSQLCustom = "insert into tbl_mappeambienti (id,descrizione,idtelecamera,ordine) values(" & r("id") & ", '" & r("descrizione").ToString.Replace("'", "''") & "','" & r("IDTelecamera").ToString().Replace("'", "''") & "','" & conto.ToString() & "')"
                            End If

                        Case Else
                            strSQLCustom = "update tbl_mappeambienti set descrizione='" & r("descrizione").ToString.Replace("'", "''") & "',idtelecamera='" & r("IDTelecamera").ToString().Replace("'", "''") & "',ordine='" & conto.ToString() & "' where id='" & r("id") & "'"
                    End Select
                    cu.execQuery(strSQLCustom)

                    ' MapType is written by a separate update after either branch, so the insert
                    ' and the update share it.
                    If MapTypeExists Then
                        strSQLCustom = "UPDATE TBL_MAPPEAMBIENTI SET MAPTYPE='" & r("MapType") & "' WHERE ID='" & r("id") & "'"
                        cu.execQuery(strSQLCustom)
                    End If

                Catch ex As Exception
                    MsgBox("Unexpected error during saving maps " & r("id") & ": " & ex.Message)
                    cu.RollbackTransaction()
                    frmAttesaApertura.Hide()
                    Exit Sub
                End Try
                Try
                    For Each rcontrolli As DataRow In ProgettoGalteroSetup.TabellaControlli.Rows
                        ' Only controls whose ambienteid matches this map are inserted, with the
                        ' map id written unquoted as ambienteid.
                        If rcontrolli("ambienteid") = r("id") Then

                            strSQLCustom = "insert into tbl_mappecontrolli (idoggetto,ambienteid,controlloid,location,parametrilayout) values("

                            strSQLCustom = strSQLCustom & "'" & rcontrolli("idoggetto").ToString.Replace("'", "''") & "'"
                            strSQLCustom = strSQLCustom & "," & r("id") & ""
                            strSQLCustom = strSQLCustom & ",'" & rcontrolli("controlloid").ToString.Replace("'", "''") & "'"
                            strSQLCustom = strSQLCustom & ",'" & rcontrolli("location").ToString.Replace("'", "''") & "'"
                            strSQLCustom = strSQLCustom & ",'" & rcontrolli("parametrilayout").ToString.Replace("'", "''") & "'"
                            strSQLCustom = strSQLCustom & ")"

                            cu.execQuery(strSQLCustom)
                        End If
                    Next

                    For Each r2 As Immagini In ProgettoGalteroSetup.ListaImmagini
                        If r2.idambiente = r("id") Then
                            ' Images larger than 1280x1024 are scaled by the smaller ratio to fit
                            ' while keeping proportions: 2560x1600 has aspect 1.6 > 1.25, so
                            ' percent = 1280/2560 = 0.5 giving 1280x800; 1000x2048 uses 1024/2048
                            ' = 0.5 giving 500x1024.
                            Dim width As Integer = 1280
                            Dim height As Integer = 1024
                            Dim MyNewImage As Image

                            MyNewImage = r2.image

                            If (r2.image.Width > width) Or (r2.image.Height > height) Then
                                Dim newWidth As Integer
                                Dim newHeight As Integer
                                Dim percent As Double

                                ' use whichever multiplier is smaller
                                If (width / height) < (r2.image.Width / r2.image.Height) Then
                                    percent = width / r2.image.Width
                                Else
                                    percent = height / r2.image.Height
                                End If
                                ' calculate the new image dimensions
                                newWidth = r2.image.Width * percent
                                newHeight = r2.image.Height * percent
                                MyNewImage = RidimensionaImmagine(r2.image, newWidth, newHeight)
                            End If
                            Dim immagineOriginale As Image = MyNewImage
                            Dim ms As MemoryStream
                            Dim buffer() As Byte
                            Dim height2 As Integer
                            Dim width2 As Integer
                            Dim percent2 As Double
                            Dim bytes() As Byte
                            ' Up to four JPEG encodings: whenever the result exceeds 262144 bytes
                            ' the image shrinks to 80% (1280x1024 becomes 1024x819, then 819x655)
                            ' and is encoded again. On the fourth pass the last buffer is kept
                            ' even if still over the limit.
                            For i As Integer = 0 To 3
                                ms = New System.IO.MemoryStream
                                immagineOriginale.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                                buffer = ms.ToArray
                                ms.Close()
                                If buffer.Length > 262144 Then
                                    percent2 = 0.8
                                    width2 = immagineOriginale.Width * percent2
                                    height2 = immagineOriginale.Height * percent2
                                    immagineOriginale = RidimensionaImmagine(immagineOriginale, width2, height2)
                                Else
                                    bytes = buffer.Clone
                                    Exit For
                                End If
                                If i = 3 Then
                                    bytes = buffer.Clone
                                End If
                            Next

                            ' With a direct connection the bytes go through a parameterised
                            ' Firebird command; otherwise through execQueryVar with a ?
                            ' placeholder.
                            If cu.IsDirectConnection Then
                                Dim cmd As FirebirdSql.Data.FirebirdClient.FbCommand = cu.GetCommand()

                                cmd.CommandType = CommandType.Text
                                cmd.CommandText = "update tbl_mappeambienti set immagine2=@imgsamgetimage where id=@idambiente"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@imgsamgetimage", bytes)
                                cmd.Parameters.AddWithValue("@idambiente", r("id"))
                                cmd.ExecuteNonQuery()

                            Else
                                cu.execQueryVar("update tbl_mappeambienti set immagine2=? where id='" & r("id") & "'", bytes)
                            End If

                        End If

                    Next
                Catch ex As Exception
                    MsgBox("Unexpected error during saving controls in map(" & r("id") & "): " & ex.Message)
                    cu.RollbackTransaction()
                    frmAttesaApertura.Hide()
                    Exit Sub
                End Try
                opzione = opzione + 1
                conto = conto + 1
            Next
            If listanuovaid <> "" Then

                ' Removes every stored map whose id was not in memory, e.g. ",'3','7'" becomes
                ' "'3','7'" inside the IN list.
                cu.execQuery("delete from tbl_mappeambienti where id not in (" & listanuovaid.Substring(1) & ")")
            End If

            cu.CommitTransaction()
        Catch ex As Exception
            cu.RollbackTransaction()

            MsgBox(dd("ID_MSGIMED024") & " " & ex.Message, MsgBoxStyle.Critical)
            frmAttesaApertura.Hide()
            Exit Sub
        End Try

        ' The unsaved-changes flag is cleared only after a successful commit.
        definitoDaSalvare = False
        frmAttesaApertura.Hide()
        MsgBox(dd("ID_MSGIMED028"), MsgBoxStyle.Information)

        frmAttesaApertura.Hide()

    End Sub

    Private Function ControllaProgetto() As Boolean
        Return True
    End Function

    Private Sub ApriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The project is reset before loading so the load starts from empty state.
        NuovoProgetto()
        ApriProgetto()
    End Sub

    Private Sub ApriProgetto()

        Dim strSQL As String
        Dim strSQLCustom As String = ""
        Dim connstr As String = ""
        Dim campoMap As String = ""

        connstr = cu.GetConnString()

        ' A new instance discards all maps, controls and images held before.
        ProgettoGalteroSetup = New ProgettoGalteroMap
        Dim ds As New DataSet
        Dim tipomap As Integer = 0

        strSQLCustom = ""

        ' campoMap inserts the MapType column into both select variants only when it exists.
        If MapTypeExists Then
            campoMap = "MapType,"
        End If

        ' Visualizzazione degli ambienti
        If UseMultiLangControls Then
            strSQLCustom = "select id,idtelecamera," & campoMap & "descrizione,COALESCE(DSC1,'') DSC1,COALESCE(DSC2,'') DSC2,COALESCE(DSC4,'') DSC4,COALESCE(DSC7,'') DSC7,COALESCE(DSC8,'') DSC8 from tbl_mappeambienti order by ordine"

            cu.readQuery(strSQLCustom, ds)

            For Each r As DataRow In ds.Tables(0).Rows
                tipomap = 0
                If MapTypeExists Then
                    ' tipomap stays 0 when the stored value cannot be converted, for example when
                    ' it is DBNull.
                    Try
                        tipomap = r("maptype")
                    Catch ex As Exception

                    End Try
                End If
                ProgettoGalteroSetup.MappaAggiungi(r("id"), r("idtelecamera"), tipomap, r("descrizione"), r("DSC1"), r("DSC2"), r("DSC4"), r("DSC7"), r("DSC8"))
            Next
        Else
            strSQLCustom = "select id,idtelecamera," & campoMap & "descrizione from tbl_mappeambienti order by ordine"

            cu.readQuery(strSQLCustom, ds)

            For Each r As DataRow In ds.Tables(0).Rows
                tipomap = 0
                If MapTypeExists Then
                    Try
                        tipomap = r("maptype")
                    Catch ex As Exception

                    End Try
                End If
                ProgettoGalteroSetup.MappaAggiungi(r("id"), r("idtelecamera"), tipomap, r("descrizione"), "", "", "", "", "")
            Next
        End If

        ' Visualizzazione dei canali nella tabella dell'editor delle mappe
        ds = New DataSet
        ' The left join plus the non-empty icona filter leaves out controls with no matching
        ' tbl_listacontrolli row or with an empty icon; COALESCE turns nulls into empty strings.
        strSQL = "select COALESCE(parametrilayout,'') as parametrilayout,idoggetto, COALESCE(ambienteid,'') as ambienteid, COALESCE(controlloid,'') as controlloid, COALESCE(location,'') as location, COALESCE(tbl_listacontrolli.descrizione,'') as nome, COALESCE(tbl_listacontrolli.icona,'') as Tipo, COALESCE(tbl_listacontrolli.tipocontrollo,'') as TipoControllo"
        strSQL = strSQL & " from tbl_mappecontrolli"
        strSQL = strSQL & " left join tbl_listacontrolli on tbl_mappecontrolli.controlloid=tbl_listacontrolli.idcontrollo"
        strSQL = strSQL & " where COALESCE(tbl_listacontrolli.icona,'') <> ''"

        cu.readQuery(strSQL, ds)

        For Each r As DataRow In ds.Tables(0).Rows
            ' location holds "x;y", possibly with decimal commas: "12,5;30,75" splits into "12,5"
            ' and "30,75", becomes 12.5 and 30.75 under the invariant culture. A value without ";"
            ' has no second element and throws.
            Dim posx As String = r("location").ToString().Split(";")(0)
            Dim posy As String = r("location").ToString().Split(";")(1)
            posx = Replace(posx, ",", ".")
            posy = Replace(posy, ",", ".")
            Dim dposx As Double = 0
            Dim dposy As Double = 0
            dposx = Double.Parse(posx, CultureInfo.InvariantCulture)
            dposy = Double.Parse(posy, CultureInfo.InvariantCulture)
            ProgettoGalteroSetup.ControlloAggiungi(r("idoggetto"), r("ambienteid"), r("controlloid"), r("nome"), r("tipo"), dposx, dposy, r("ParametriLayout"), r("TipoControllo"))
        Next

        RigeneraListBox()

        Dim dr As DataRow
        ' Leaves progressivooggetto at the highest object number among loaded controls.
        For Each dr In ProgettoGalteroSetup.TabellaControlli.Rows

            ds = New DataSet
            Dim IDPulsante As Integer = -1

            ' The object number is the text of idoggetto from its eighth character on; if that
            ' text is "42", IDPulsante is 42.
            IDPulsante = Integer.Parse(dr("idoggetto").ToString().Substring(7))

            If IDPulsante > progressivooggetto Then
                progressivooggetto = IDPulsante
            End If

        Next

        Try
            Dim ds2 As New DataSet
            cu.readQuery("select id, immagine2 from tbl_mappeambienti", ds2)
            For Each rdett As DataRow In ds2.Tables(0).Rows
                ' In direct mode each map opens its own connection and runs the scalar query
                ' twice, once for the DBNull check and once for the bytes; maps with no image are
                ' skipped.
                If cu.IsDirectConnection Then

                    Dim myConnection As FirebirdSql.Data.FirebirdClient.FbConnection
                    myConnection = New FirebirdSql.Data.FirebirdClient.FbConnection(connstr)
                    myConnection.Open()

                    Dim selCmd As FirebirdSql.Data.FirebirdClient.FbCommand

                    selCmd = New FirebirdSql.Data.FirebirdClient.FbCommand("select immagine2 from Tbl_MappeAmbienti where id=@idambiente")
                    selCmd.Connection = myConnection
                    selCmd.Parameters.AddWithValue("@idambiente", rdett("id"))
                    If IsDBNull(selCmd.ExecuteScalar) = False Then
                        Dim myData As Byte() = selCmd.ExecuteScalar
                        Dim stream As New MemoryStream()
                        stream.Write(myData, 0, myData.Length)
                        Dim bmp As Image = Bitmap.FromStream(stream, True)
                        ProgettoGalteroSetup.SetImage(bmp, rdett("id"), False)
                    End If
                    myConnection.Close()

                Else

                    ' Otherwise the bytes come from the first query; any failure, such as a null
                    ' immagine2, is ignored and the map keeps no image.
                    Dim stream As New MemoryStream()
                    Try
                        Dim myData As Byte() = rdett("immagine2")
                        stream.Write(myData, 0, myData.Length)
                        Dim bmp As Image = Bitmap.FromStream(stream, True)
                        ProgettoGalteroSetup.SetImage(bmp, rdett("id"), False)
                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception
            MsgBox(dd("ID_MSGIMED029") & " " & ex.Message, MsgBoxStyle.Critical)
        End Try

        ' Selects the first map when the list is not empty, marshalled with BeginInvoke when
        ' called off the control's thread.
        If lista.Count > 0 Then
            If ListMappe.InvokeRequired Then
                Dim d As New SetRxTextCallback1(AddressOf PosizionaPrimo)
                Me.BeginInvoke(d)
            Else
                PosizionaPrimo()
            End If

        End If

    End Sub

    Private Sub PosizionaPrimo()
        ListMappe.SelectedIndex = 0
    End Sub

End Class
