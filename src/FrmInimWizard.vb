''' <summary>
''' Creates the tags of an Inim alarm panel (driver type 36): the areas and sensors filled in the
''' two grids become AREA and SENSOR tags of the chosen device. ADDRESS is the number of the area or
''' sensor, SLAVEID the sensor's data ("1" for areas), PARAM01 the terminal type, as the Tags form
''' keeps them. An object already imported (same type, data and number) keeps its tag id, so room
''' objects keep their reference.
''' </summary>
Public Class FrmInimWizard

    ''' <summary>
    ''' The areas, sensors and existing tags of one run; LeggiGriglie and btFinish_Click refill it
    ''' on every Finish.
    ''' </summary>
    Private inim As New InimDatabase

    Private Sub FrmInimWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDevice.Text = dd("ID_MSGIMPE003")
        labAree.Text = dd("ID_TIPCMD72")
        labSensori.Text = dd("ID_TIPCMD73")
        colSensDato.HeaderText = dd("ID_MSGPTI0137")
        colSensTipo.HeaderText = dd("ID_MSGPTI0138")
        chkCancella.Text = dd("ID_MSGIMPE024")
        btFinish.Text = dd("ID_MSGIMPE029")
        btCancel.Text = dd("ID_MSGIMPE030")

        Dim ds As New DataSet
        ' Only devices whose driver has DRIVERTYPE 36 are offered.
        cu.readQuery("select dv.ID from TBL_DEVICES dv inner join TBL_DRIVERDESC dr on dv.DRIVERID = dr.ID and dr.DRIVERTYPE=36 order by dv.ID", ds)
        cmbDevice.DataSource = ds.Tables(0)
        cmbDevice.DisplayMember = "ID"
        cmbDevice.ValueMember = "ID"
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows without a number are left out.
    ''' </summary>
    Private Sub LeggiGriglie()
        inim.ClearAll()
        For Each r As DataGridViewRow In dgAree.Rows
            ' Column 0 is the number; the grid's empty new row also gives "" and is skipped.
            If Trim(NullToString(r.Cells(0).Value)) = "" Then Continue For
            Dim a As New InimArea
            ' A number that is not numeric makes CInt throw, and btFinish_Click's Catch reports
            ' it.
            a.Progressivo = CInt(r.Cells(0).Value)
            a.Descrizione = NullToString(r.Cells(1).Value)
            a.Attivo = True
            inim.Aree.Add(a)
        Next
        For Each r As DataGridViewRow In dgSensori.Rows
            If Trim(NullToString(r.Cells(0).Value)) = "" Then Continue For
            Dim s As New InimSensore
            s.Progressivo = CInt(r.Cells(0).Value)
            s.Descrizione = NullToString(r.Cells(1).Value)
            ' Val reads the leading number, so "" gives 0 and "12abc" gives 12.
            s.Dato = CInt(Val(NullToString(r.Cells(2).Value)))
            s.TipoTerminale = CInt(Val(NullToString(r.Cells(3).Value)))
            s.Attivo = True
            inim.Sensori.Add(s)
        Next
    End Sub

    ''' <summary>
    ''' The id of the tag already imported for that object, else a new id.
    ''' </summary>
    Private Function IdTag(ByVal tipo As String, ByVal slaveid As String, ByVal addr As String, ByVal nuovo As String) As String
        Dim t As InimTag = inim.Tags.CercaTag(slaveid, addr)
        ' Only a tag with a non-empty id and the same type is reused. An area (data "1") and a
        ' sensor with data 1 and the same number match the same SLAVEID and ADDRESS, and this
        ' check keeps them apart.
        If t.id <> "" AndAlso t.type = tipo Then Return t.id
        Return nuovo
    End Function

    Private Sub btFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFinish.Click
        If cmbDevice.SelectedValue Is Nothing Then
            MsgBox(dd("ID_MSGIMPE022"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Answering No stops before anything reaches the database.
        If MsgBox(dd("ID_MSGIMPE025"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        Dim device As String = cmbDevice.SelectedValue.ToString()
        Try
            ' The grids are read inside the Try, so a bad number shows the error message.
            LeggiGriglie()

            Dim ds As New DataSet
            Dim cmd = cu.GetCommand()
            cmd.CommandText = "select ID, DESCRIPTION, SLAVEID, ADDRESS, TYPE from TBL_TAGS where ID_DEVICE = @dev"
            cmd.Parameters.AddWithValue("@dev", device)
            Dim da As New FirebirdSql.Data.FirebirdClient.FbDataAdapter(cmd)
            da.Fill(ds)
            inim.Tags = New InimTagPresenti
            For Each row As DataRow In ds.Tables(0).Rows
                ' When checked, every tag of the device is deleted and none is kept in inim.Tags,
                ' so every object gets a new id.
                If chkCancella.Checked Then
                    DeleteTagRecursive(row("ID").ToString())
                Else
                    Dim t As New InimTag
                    t.id = row("ID").ToString()
                    t.desc = NullToString(row("DESCRIPTION"))
                    t.slaveid = NullToString(row("SLAVEID")).Trim()
                    t.addr = NullToString(row("ADDRESS")).Trim()
                    t.type = NullToString(row("TYPE"))
                    inim.Tags.items.Add(t)
                End If
            Next

            Dim note As String = Trim(dd("ID_MSGIMPE016")) & " " & Now.ToString()
            ' Firebird's UPDATE OR INSERT ... MATCHING (ID) updates the row with that id or
            ' inserts it, so running the wizard again rewrites tags instead of duplicating them.
            ' AREATYPE and the raw and engineering ranges are always '0'.
            Const ins As String = "update or insert into tbl_tags (id, description, address, type, areatype, devtype, slaveid, min_raw, max_raw, min_eu, max_eu, notes, id_device, param01) values (?, ?, ?, ?, '0', ?, ?, '0', '0', '0', '0', ?, ?, ?) matching (id)"
            For Each a As InimArea In inim.Aree
                ' The new id for device "D1" and area 3 is "D1_A3"; for sensor 5 it is "D1_S5".
                a.IdTag = IdTag("AREA", "1", a.Progressivo.ToString(), device & "_A" & a.Progressivo)
                cu.execQueryVar(ins, a.IdTag, a.Descrizione, a.Progressivo.ToString(), "AREA", CInt(INIM_TIPI.AREA).ToString(), "1", note, device, "")
            Next
            For Each s As InimSensore In inim.Sensori
                s.IdTag = IdTag("SENSOR", s.Dato.ToString(), s.Progressivo.ToString(), device & "_S" & s.Progressivo)
                cu.execQueryVar(ins, s.IdTag, s.Descrizione, s.Progressivo.ToString(), "SENSOR", CInt(INIM_TIPI.SENSORE).ToString(), s.Dato.ToString(), note, device, s.TipoTerminale.ToString())
            Next

            MsgBox(dd("ID_MSGIMPE028"), MsgBoxStyle.Information)
            Me.Close()
        Catch ex As Exception
            ' Any exception ends the run with its message appended to the translated text.
            MsgBox(dd("ID_MSGIMPE015") & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
