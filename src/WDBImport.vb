Imports System.IO
Imports System.Xml

''' <summary>
''' Imports a THE Bus project into a device whose driver has type 43. The module schema
''' (WDBSchema.xml next to the program) tells for each module model where the names and numbers of
''' its inputs, outputs and scenarios are and which tag type they get:
''' &lt;wdbschema&gt;&lt;dispositivo id="1" modelli="M1|M2" fixedtype="" hybridtype=""&gt;
''' &lt;ingressi tagname="nome" type="DI" usegroup="1" tagnamenumber="numeroIngresso"/&gt;, uscite, scenari.
''' The exported project lists the modules: &lt;progetto&gt;&lt;modulo modello="M1" indirizzo="12"&gt;
''' &lt;ingresso numeroIngresso="1" nome="..." gruppi="1,3"/&gt;&lt;uscita ... tipouscita="0"/&gt;&lt;scenario .../&gt;.
''' Each point becomes a tag with the module address as SLAVEID, its number as ADDRESS, its groups
''' in TAGAMBIENTE and the output type in DEVTYPE; the groups become WDB GRUPPO tags.
''' </summary>
Public Class WDBImport

    Private fileSchema As String = Path.Combine(Application.StartupPath, "WDBSchema.xml")

    Private Sub WDBImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDevice.Text = dd("ID_MSGIMPE003")
        lblFile.Text = dd("ID_MSGIMPE023")
        chkIngressi.Text = dd("ID_MSGIMPE041")
        rbTuttiGruppi.Text = dd("ID_MSGIMPE037")
        rbGruppiUsati.Text = dd("ID_MSGIMPE038")
        chkCancella.Text = dd("ID_MSGIMPE024")
        btFinish.Text = dd("ID_MSGIMPE029")
        btCancel.Text = dd("ID_MSGIMPE030")

        Dim ds As New DataSet
        cu.readQuery("select dv.ID from TBL_DEVICES dv inner join TBL_DRIVERDESC dr on dv.DRIVERID = dr.ID and dr.DRIVERTYPE=43 order by dv.ID", ds)
        cmbDevice.DataSource = ds.Tables(0)
        cmbDevice.DisplayMember = "ID"
        cmbDevice.ValueMember = "ID"
    End Sub

    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then txtFile.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads the module schema; a module model listed by no schema device is not imported.
    ''' </summary>
    Private Function CaricaSchema() As WDBSchema
        Dim schema As New WDBSchema
        Dim doc As New XmlDocument
        doc.Load(fileSchema)
        For Each xDisp As XmlElement In doc.DocumentElement.SelectNodes("dispositivo")
            Dim disp As New WDBDispositivo
            disp.Modelli = xDisp.GetAttribute("modelli").Split("|"c)
            disp.FixedType = xDisp.GetAttribute("fixedtype")
            disp.HybridType = xDisp.GetAttribute("hybridtype")
            LeggiSezione(disp.Ingressi, xDisp.Item("ingressi"))
            LeggiSezione(disp.Uscite, xDisp.Item("uscite"))
            LeggiSezione(disp.Scenari, xDisp.Item("scenari"))
            schema.Dispositivi(CInt(xDisp.GetAttribute("id"))) = disp
        Next
        Return schema
    End Function

    ''' <summary>
    ''' A WDBIngresso, WDBUscita or WDBScenario (the same fields) from its schema element; a missing
    ''' element leaves the defaults.
    ''' </summary>
    Private Shared Sub LeggiSezione(ByVal sezione As Object, ByVal x As XmlElement)
        If x Is Nothing Then Exit Sub
        sezione.tagname = x.GetAttribute("tagname")
        sezione.type = x.GetAttribute("type")
        sezione.UseGroup = x.GetAttribute("usegroup")
        sezione.tagnameNumber = x.GetAttribute("tagnamenumber")
    End Sub

    ''' <summary>
    ''' One point of a module: name and number come from the attributes its schema section names,
    ''' the groups only when the section uses them.
    ''' </summary>
    Private Shared Function NuovoPunto(ByVal x As XmlElement, ByVal sezione As Object, ByVal prefisso As String) As WDBDeviceToInsertInfo
        Dim p As New WDBDeviceToInsertInfo
        p.Indirizzo = x.GetAttribute(sezione.tagnameNumber)
        p.Nome = x.GetAttribute(sezione.tagname)
        p.PrefissoTipo = prefisso
        p.Tipo = sezione.type
        If x.HasAttribute("tipouscita") Then p.TipoUscita = x.GetAttribute("tipouscita")
        If sezione.UseGroup = "1" Then
            For Each gr As String In x.GetAttribute("gruppi").Split(","c)
                If gr.Trim() <> "" Then p.GruppiAppartenenza.Add(gr.Trim())
            Next
        End If
        Return p
    End Function

    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        If cmbDevice.SelectedValue Is Nothing Then
            MsgBox(dd("ID_MSGIMPE022"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If Not File.Exists(txtFile.Text) Then
            MsgBox(dd("ID_MSGIMPE023"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox(dd("ID_MSGIMPE025"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Dim device As String = cmbDevice.SelectedValue.ToString()
        Try
            Dim schema As WDBSchema = CaricaSchema()
            Dim progetto As New XmlDocument
            progetto.Load(txtFile.Text)

            ' Module address and the points to insert for it, in the order of the project.
            Dim moduli As New List(Of KeyValuePair(Of String, WDBDeviceToInsert))
            Dim nonImportati As New List(Of String)
            Dim gruppi As New SortedSet(Of Integer)
            For Each xMod As XmlElement In progetto.DocumentElement.SelectNodes("modulo")
                Dim disp As WDBDispositivo = schema.GetDispositivo(xMod.GetAttribute("modello"))
                If disp Is Nothing Then
                    nonImportati.Add(dd("ID_MSGIMPE040") & " " & xMod.GetAttribute("modello") & " (" & xMod.GetAttribute("indirizzo") & ")")
                    Continue For
                End If
                Dim dti As New WDBDeviceToInsert
                If chkIngressi.Checked Then
                    For Each x As XmlElement In xMod.SelectNodes("ingresso")
                        dti.Inserts.Add(NuovoPunto(x, disp.Ingressi, "DI"))
                    Next
                End If
                For Each x As XmlElement In xMod.SelectNodes("uscita")
                    Dim p As WDBDeviceToInsertInfo = NuovoPunto(x, disp.Uscite, "DO")
                    ' A module of one kind gives every output its type; a hybrid module gives its
                    ' type to the outputs configured as something else than a plain output.
                    If disp.FixedType <> "" Then
                        p.Tipo = disp.FixedType
                    ElseIf disp.HybridType <> "" AndAlso p.TipoUscita <> "0" Then
                        p.Tipo = disp.HybridType
                    End If
                    dti.Inserts.Add(p)
                Next
                For Each x As XmlElement In xMod.SelectNodes("scenario")
                    dti.Inserts.Add(NuovoPunto(x, disp.Scenari, "SC"))
                Next
                For Each p As WDBDeviceToInsertInfo In dti.Inserts
                    For Each gr As String In p.GruppiAppartenenza
                        gruppi.Add(CInt(gr))
                    Next
                Next
                moduli.Add(New KeyValuePair(Of String, WDBDeviceToInsert)(xMod.GetAttribute("indirizzo"), dti))
            Next
            If rbTuttiGruppi.Checked Then
                For gr As Integer = 1 To 31
                    gruppi.Add(gr)
                Next
            End If

            ' Licence: the tags of the other devices plus the imported ones.
            Dim totale As Integer = gruppi.Count
            For Each m In moduli
                totale += m.Value.Inserts.Count
            Next
            Dim dsCnt As New DataSet
            Dim cmd = cu.GetCommand()
            cmd.CommandText = "select count(*) from tbl_tags where id_device <> @dev"
            cmd.Parameters.AddWithValue("@dev", device)
            totale += CInt(cmd.ExecuteScalar())
            If totale > MaxTagSupportati Then
                MsgBox(dd("ID_MSGIMPE036", totale.ToString(), MaxTagSupportati.ToString()), MsgBoxStyle.Critical)
                Exit Sub
            End If

            If chkCancella.Checked Then
                cmd.CommandText = "select id from tbl_tags where id_device = @dev"
                Dim da As New FirebirdSql.Data.FirebirdClient.FbDataAdapter(cmd)
                da.Fill(dsCnt)
                For Each row As DataRow In dsCnt.Tables(0).Rows
                    DeleteTagRecursive(row("ID").ToString())
                Next
            End If

            Dim note As String = Trim(dd("ID_MSGIMPE016")) & " " & Now.ToString()
            ' A tag imported before is updated in place, so room objects keep their reference.
            Const ins As String = "update or insert into tbl_tags (id, description, address, type, areatype, devtype, slaveid, min_raw, max_raw, min_eu, max_eu, notes, id_device, tagambiente) values (?, ?, ?, ?, '0', ?, ?, '0', '0', '0', '0', ?, ?, ?) matching (id)"
            For Each m In moduli
                For Each p As WDBDeviceToInsertInfo In m.Value.Inserts
                    cu.execQueryVar(ins, p.PrefissoTipo & "A" & m.Key & "N" & p.Indirizzo, p.Nome, p.Indirizzo, p.Tipo, p.TipoUscita, m.Key, note, device, String.Join(",", p.GruppiAppartenenza))
                Next
            Next
            For Each gr As Integer In gruppi
                cu.execQueryVar(ins, "GR" & gr, "Gruppo " & gr, gr.ToString(), "WDB GRUPPO", "0", "0", note, device, "")
            Next

            If nonImportati.Count > 0 Then
                MsgBox(dd("ID_MSGIMPE039") & vbCrLf & String.Join(vbCrLf, nonImportati), MsgBoxStyle.Exclamation)
            Else
                MsgBox(dd("ID_MSGIMPE028"), MsgBoxStyle.Information)
            End If
            Me.Close()
        Catch ex As Exception
            MsgBox(dd("ID_MSGIMPE015") & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
