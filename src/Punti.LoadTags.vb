' Loads the tags of the device selected in TreeView1 into the Griglia spreadsheet and shapes its
' columns for that device's driverType. The node's Tag gives the row r of the device in
' dsDev.Tables(0). That row's driverType drives three separate Select Case blocks: the type list
' for column 3, the cell type of column 2, and which columns are shown, labelled and typed.
' Columns are first hidden in bulk and then re-shown per driver, because column settings stay on
' the grid between calls while the rows are rebuilt. The device's tbl_tags rows are then copied
' one per grid row, each followed by Modificariga, and the modified flag DatiModificati is cleared
' last.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class Punti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments. It relies on dsDev already holding the device rows and on each tree
    ''' node's Tag being integer text for a row position in dsDev.Tables(0). Its results land in the
    ''' grid, a few buttons and the class-level fields LastDeviceIndex, driverType and BTScelta255.
    ''' </summary>
    Private Sub LoadTags()
        ' Combo editor for column 3, the tag type. Its item list is picked per driverType below
        ' and assigned once the first Select Case ends.
        Dim cb As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType

        ' Default numeric cell types: DimmerType goes to column 21 and DimmerType2 to column 2,
        ' unless a driver branch replaces them.
        Dim DimmerType As FarPoint.Win.Spread.CellType.NumberCellType
        Dim DimmerType2 As FarPoint.Win.Spread.CellType.NumberCellType

        ' Row of the selected device in dsDev.Tables(0). It is used for every driverType lookup,
        ' for the device id in the tag query and as the second argument to Modificariga.
        Dim r As Integer

        Try
            ' Runs before the loading check, so the selected device index is recorded even when
            ' the rest is skipped. If no node is selected or its Tag is not integer text, the
            ' exception is swallowed and LastDeviceIndex keeps its previous value.
            LastDeviceIndex = Integer.Parse(TreeView1.SelectedNode.Tag)
        Catch ex As Exception

        End Try

        ' While the loading flag is set the method stops here, leaving the grid, its rows and the
        ' buttons exactly as they were.
        If loading Then Exit Sub

        ' Shrinking to zero rows and growing back discards every cell of the previous device, so
        ' no old value survives in rows the new device does not fill. The fresh row count is
        ' bDBE.MaxTagSupportati, which the row loop treats as the limit.
        Griglia.ActiveSheet.Rows.Count = 0
        Griglia.ActiveSheet.Rows.Count = bDBE.MaxTagSupportati

        Try
            ' The grid and GroupBox1 are disabled up front and re-enabled only once a usable
            ' selected node is confirmed. Every early exit below leaves them disabled.
            Griglia.Enabled = False
            GroupBox1.Enabled = False


            If TreeView1.Nodes.Count > 0 Then
                ' Exit Try skips the re-enable but does not leave the method, so execution carries
                ' on below with both controls still disabled.
                If TreeView1.SelectedNode.Index < 0 Then Exit Try

                Griglia.Enabled = True
                GroupBox1.Enabled = True


            Else
                ' An empty tree means there is no device to show, so the method ends with the
                ' cleared and disabled grid.
                Exit Sub
            End If

        Catch ex As Exception
            ' Reached when reading the selected node fails, for example when SelectedNode is
            ' Nothing and its Index throws. The controls stay disabled and nothing is loaded.
            Griglia.Enabled = False
            GroupBox1.Enabled = False
            Exit Sub
        End Try

        ' With EditorValue.Index the combo reports a choice by its position in DTcombo, so the
        ' order of each list below decides the value a chosen type maps to. The row loop still
        ' writes each tag's type name as the cell's Text.
        cb.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        Dim DTcombo(0) As String

        r = 0

        ' This parse sits outside any Try, so a Tag that is not integer text ends the method with
        ' an exception to the caller.
        r = Integer.Parse(TreeView1.SelectedNode.Tag)

        ' The test compares text exactly, so only the stored strings "1", "2" and "5" show
        ' btnBlocchi. Any other driverType hides it and disables it.
        If UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")) = "1" Or
            UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")) = "2" Or
            UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")) = "5" Then
            btnBlocchi.Enabled = True : btnBlocchi.Visible = True
        Else
            btnBlocchi.Enabled = False
            btnBlocchi.Visible = False

        End If

        ' The same upper-cased driverType is read from the device row again in each later Select
        ' Case and comparison. Only integer text can match the numeric Case values used there.
        driverType = UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), ""))

        ' Chooses the entries of the column 3 type combo. Lists come either from the class-level
        ' tag type arrays, copied element by element into DTcombo, or from literals. Drivers with
        ' no Case here, such as 1, 2 and 46, fall to Case Else and get DI, DO, AI and AO.
        Select Case driverType
            Case 5
                ReDim DTcombo(0)
                DTcombo(0) = "AO"
            Case 8

                ' BTScelta255 is built on the first visit and reused afterwards. It has 256 slots:
                ' slot 0 is empty and slots 1 to 255 hold their own number as text, so slot 17
                ' holds "17".
                If IsNothing(BTScelta255) Then
                    ReDim BTScelta255(255)
                    BTScelta255(0) = ""
                    For i As Integer = 1 To 255
                        BTScelta255(i) = CStr(i)
                    Next
                End If

                ' Because VB array bounds are inclusive, ReDim to Length - 1 gives DTcombo exactly
                ' as many slots as the source array. For example, a six-item BTTagTypes gives
                ' DTcombo(0..5). The same pattern repeats for every array-backed case below.
                ReDim DTcombo(BTTagTypes.Length - 1)

                For i As Integer = 0 To BTTagTypes.Length - 1
                    DTcombo(i) = BTTagTypes(i)
                Next
            Case 22

                ReDim DTcombo(KnxTagTypes.Length - 1)

                For i As Integer = 0 To KnxTagTypes.Length - 1
                    DTcombo(i) = KnxTagTypes(i)
                Next
            Case 25
                ReDim DTcombo(WDBTagTypes.Length - 1)

                For i As Integer = 0 To WDBTagTypes.Length - 1
                    DTcombo(i) = WDBTagTypes(i)
                Next
            ' Drivers 26 and 38 share the ELTagTypes list.
            Case 26, 38
                ReDim DTcombo(ELTagTypes.Length - 1)

                For i As Integer = 0 To ELTagTypes.Length - 1
                    DTcombo(i) = ELTagTypes(i)
                Next
            Case 43
                ReDim DTcombo(THEBusTagTypes.Length - 1)

                For i As Integer = 0 To THEBusTagTypes.Length - 1
                    DTcombo(i) = THEBusTagTypes(i)
                Next
            Case 28
                ReDim DTcombo(TACTagTypes.Length - 1)

                For i As Integer = 0 To TACTagTypes.Length - 1
                    DTcombo(i) = TACTagTypes(i)
                Next
            Case 34
                ReDim DTcombo(AurelTagTypes.Length - 1)

                For i As Integer = 0 To AurelTagTypes.Length - 1
                    DTcombo(i) = AurelTagTypes(i)
                Next
            Case 40
                ReDim DTcombo(BacnetTagTypes.Length - 1)

                For i As Integer = 0 To BacnetTagTypes.Length - 1
                    DTcombo(i) = BacnetTagTypes(i)
                Next
            Case 44
                ReDim DTcombo(ZWaveTagTypes.Length - 1)

                For i As Integer = 0 To ZWaveTagTypes.Length - 1
                    DTcombo(i) = ZWaveTagTypes(i)
                Next
            Case 45, 47
                ReDim DTcombo(OWLTagTypes.Length - 1)

                For i As Integer = 0 To OWLTagTypes.Length - 1
                    DTcombo(i) = OWLTagTypes(i)
                Next
            Case 48
                ReDim DTcombo(EnOceanTagTypes.Length - 1)

                For i As Integer = 0 To EnOceanTagTypes.Length - 1
                    DTcombo(i) = EnOceanTagTypes(i)
                Next
            Case 35
                ReDim DTcombo(IPerAlarmTagTypes.Length - 1)

                For i As Integer = 0 To IPerAlarmTagTypes.Length - 1
                    DTcombo(i) = IPerAlarmTagTypes(i)
                Next
            Case 36
                ReDim DTcombo(InimAlarmsTagTypes.Length - 1)

                For i As Integer = 0 To InimAlarmsTagTypes.Length - 1
                    DTcombo(i) = InimAlarmsTagTypes(i)
                Next
            Case 23
                ReDim DTcombo(0)
                DTcombo(0) = "TUTONDOZONA"

            ' Literal lists are sized with ReDim to the highest index, so ReDim DTcombo(3) holds
            ' the four entries assigned right after it.
            Case 24
                ReDim DTcombo(3)
                DTcombo(0) = "AREA"
                DTcombo(1) = "AREE"
                DTcombo(2) = "ZONA FILO"
                DTcombo(3) = "ZONA RADIO"
            Case 27
                ReDim DTcombo(2)
                DTcombo(0) = "AREA"
                DTcombo(1) = "AREE"
                DTcombo(2) = "ZONA FILO"
            Case 4, 12
                ReDim DTcombo(5)
                DTcombo(0) = "DI"
                DTcombo(1) = "DO"
                DTcombo(2) = "AI"
                DTcombo(3) = "AO"
                DTcombo(4) = "TZONA"
                DTcombo(5) = "TAG SERVIZIO"
            ' Extends the list used for drivers 4 and 12 with three entries at positions 6 to 8.
            ' Positions 0 to 5 stay the same as for 4 and 12.
            Case 29, 37
                ReDim DTcombo(8)
                DTcombo(0) = "DI"
                DTcombo(1) = "DO"
                DTcombo(2) = "AI"
                DTcombo(3) = "AO"
                DTcombo(4) = "TZONA"
                DTcombo(5) = "TAG SERVIZIO"
                DTcombo(6) = "GALTERO SONDA"
                DTcombo(7) = "TERMO FANTINI COSMI"
                DTcombo(8) = "TEMP FANTINI COSMI"

            ' Here DI RADIO sits at position 1, which puts DO at position 2 instead of 1 as in
            ' most other lists. The index-based value of a column 3 choice therefore differs
            ' between drivers.
            Case 7, 9, 11, 13, 14, 15
                ReDim DTcombo(4)
                DTcombo(0) = "DI"
                DTcombo(1) = "DI RADIO"
                DTcombo(2) = "DO"
                DTcombo(3) = "AO"
                DTcombo(4) = "AREE"

            Case 41
                ReDim DTcombo(3)
                DTcombo(0) = "AREA"
                DTcombo(1) = "AREE"
                DTcombo(2) = "ZONA"
                DTcombo(3) = "STATUS"

            ' Driver 10 has the longest literal list, twelve entries at positions 0 to 11.
            Case 10
                ReDim DTcombo(11)
                DTcombo(0) = "DI"
                DTcombo(1) = "DO"
                DTcombo(2) = "AI"
                DTcombo(3) = "AO"
                DTcombo(4) = "TERMO DUEMMEGI"
                DTcombo(5) = "SONDA DUEMMEGI"
                DTcombo(6) = "TAPPARELLA DUEMMEGI"
                DTcombo(7) = "TAG SERVIZIO"
                DTcombo(8) = "DIMMER DFDM/DFDI"
                DTcombo(9) = "DIMMER DFDV"
                DTcombo(10) = "DO (DIMMER DFDV)"
                DTcombo(11) = "DFCT"

            Case 3
                ReDim DTcombo(1)
                DTcombo(0) = "AI"
                DTcombo(1) = "AO"
            Case 20, 21
                ReDim DTcombo(NuvoTagTypes.Length - 1)

                For i As Integer = 0 To NuvoTagTypes.Length - 1
                    DTcombo(i) = NuvoTagTypes(i)
                Next
            Case 31
                ReDim DTcombo(1)
                DTcombo(0) = "AO"
                DTcombo(1) = "HELVAR GROUP"
            Case 32
                ReDim DTcombo(2)
                DTcombo(0) = "IRTRANS TV REMOTE"
                DTcombo(1) = "IRTRANS A/C REMOTE"
                DTcombo(2) = "IRTRANS SLIDE REMOTE"
            Case 33
                ReDim DTcombo(7)
                DTcombo(0) = "DI"
                DTcombo(1) = "DO"
                DTcombo(2) = "AI"
                DTcombo(3) = "AO"
                DTcombo(4) = "DIMMER"
                DTcombo(5) = "BLIND"
                DTcombo(6) = "SONDA"
                DTcombo(7) = "TEMPERATURECONTROLLER"
            Case 42
                ReDim DTcombo(3)
                DTcombo(0) = "DI"
                DTcombo(1) = "DO"
                DTcombo(2) = "AI"
                DTcombo(3) = "AO"
            ' Default list for any driverType not named above.
            Case Else
                ReDim DTcombo(3)
                DTcombo(0) = "DI"
                DTcombo(1) = "DO"
                DTcombo(2) = "AI"
                DTcombo(3) = "AO"

        End Select

        ' The chosen list becomes the combo's items, and the combo is applied to the whole of
        ' column 3 for every row.
        cb.Items = DTcombo

        Griglia.ActiveSheet.Columns(3).CellType = cb

        ' Second index-based combo, for column 52, listing the scripts stored in tbl_scripts.
        Dim cbs As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType

        ' With EditorValue.Index the cell's Value is the position of the scriptdescription written
        ' into column 52 for each row, the 1-based script row that SaveTags reads.
        cbs.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        Dim DTcombos(0) As String

        ' Clearing first means Tables(0) below holds this query's data and not a table left over
        ' from an earlier call.
        dsScript.Tables.Clear()

        ' Scripts are ordered by description, so the combo positions follow that order.
        bDBE.cu.readQuery("select * from tbl_scripts order by scriptdescription", dsScript)

        ' ReDim to the row count gives one more slot than there are scripts. Slot 0 is the blank
        ' choice and script k in query order goes to slot k, so three scripts give DTcombos(0..3).
        ReDim DTcombos(dsScript.Tables(0).Rows.Count)
        Dim indiceScript As Integer = 1

        DTcombos(0) = ""
        For Each row As DataRow In dsScript.Tables(0).Rows

            ' A script whose description is null leaves its slot as Nothing. indiceScript still
            ' advances, so later scripts keep the slot that matches their row order.
            If Not IsDBNull(row("scriptdescription")) Then
                DTcombos(indiceScript) = row("scriptdescription")
            End If
            indiceScript += 1
        Next

        cbs.Items = DTcombos

        ' Column 52 gets this combo for every driver, but this method sets its Visible only in the
        ' driver 41 branch.
        Griglia.ActiveSheet.Columns(52).CellType = cbs

        ' Default for column 21 is whole numbers from 1 to 255. Drivers 25, 26, 43, 8 and 40
        ' replace this cell type in the layout block below.
        DimmerType = New FarPoint.Win.Spread.CellType.NumberCellType
        DimmerType.MinimumValue = 1
        DimmerType.MaximumValue = 255
        DimmerType.DecimalPlaces = 0

        Griglia.ActiveSheet.Columns(21).CellType = DimmerType

        ' Column 2 holds each tag's address. Drivers 10 and 46 make it free text of at most 8
        ' characters, right-aligned. Every other driver makes it whole numbers from 1 to 10000000.
        ' Drivers 31, 32, 22, 36 and 40 override it again in the layout block.
        Select Case CInt(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), ""))
            Case 10, 46
                Dim tt As New FarPoint.Win.Spread.CellType.TextCellType
                tt.MaxLength = 8
                Griglia.ActiveSheet.Columns(2).CellType = tt
                Griglia.ActiveSheet.Columns(2).HorizontalAlignment = CellHorizontalAlignment.Right

            Case Else
                DimmerType2 = New FarPoint.Win.Spread.CellType.NumberCellType
                DimmerType2.MinimumValue = 1
                DimmerType2.MaximumValue = 10000000
                DimmerType2.DecimalPlaces = 0

                Griglia.ActiveSheet.Columns(2).CellType = DimmerType2
        End Select


        ' Baseline layout. The grid keeps its columns between calls, so each optional column is
        ' hidden here first and the driver's branch below re-shows only its own. Column 2's label
        ' is reset too, because several drivers rename it.
        Griglia.ActiveSheet.Columns(16).Visible = False
        Griglia.ActiveSheet.Columns(2).Visible = True
        Griglia.ActiveSheet.Columns(2).Label = bDBE.dd("ID_MSGPTI0049")

        Griglia.ActiveSheet.Columns(7).Visible = False
        Griglia.ActiveSheet.Columns(9).Visible = False
        Griglia.ActiveSheet.Columns(8).Visible = False
        Griglia.ActiveSheet.Columns(10).Visible = False
        Griglia.ActiveSheet.Columns(11).Visible = False
        Griglia.ActiveSheet.Columns(12).Visible = False
        Griglia.ActiveSheet.Columns(13).Visible = False
        Griglia.ActiveSheet.Columns(14).Visible = False
        Griglia.ActiveSheet.Columns(15).Visible = False
        Griglia.ActiveSheet.Columns(18).Visible = False
        Griglia.ActiveSheet.Columns(19).Visible = False
        Griglia.ActiveSheet.Columns(17).Visible = False

        Griglia.ActiveSheet.Columns(28).Visible = False
        Griglia.ActiveSheet.Columns(26).Visible = False
        Griglia.ActiveSheet.Columns(27).Visible = False
        Griglia.ActiveSheet.Columns(29).Visible = False
        Griglia.ActiveSheet.Columns(30).Visible = False
        Griglia.ActiveSheet.Columns(31).Visible = False
        Griglia.ActiveSheet.Columns(20).Visible = False
        Griglia.ActiveSheet.Columns(32).Visible = False
        Griglia.ActiveSheet.Columns(22).Visible = False
        Griglia.ActiveSheet.Columns(23).Visible = False
        Griglia.ActiveSheet.Columns(24).Visible = False
        Griglia.ActiveSheet.Columns(25).Visible = False

        ' Default caption for column 21. Drivers 36, 25, 26, 43, 8, 33, 40, 44, 45, 48 and 47
        ' relabel it below.
        Griglia.ActiveSheet.Columns(21).Label = "Slave ID"

        Griglia.ActiveSheet.Columns(5).Visible = False
        Griglia.ActiveSheet.Columns(4).Visible = False
        Griglia.ActiveSheet.Columns(6).Visible = False

        Griglia.ActiveSheet.Columns(33).Visible = False
        Griglia.ActiveSheet.Columns(34).Visible = False

        Griglia.ActiveSheet.Columns(41).Visible = False
        Griglia.ActiveSheet.Columns(42).Visible = False
        Griglia.ActiveSheet.Columns(43).Visible = False
        Griglia.ActiveSheet.Columns(44).Visible = False
        Griglia.ActiveSheet.Columns(45).Visible = False
        Griglia.ActiveSheet.Columns(46).Visible = False
        Griglia.ActiveSheet.Columns(47).Visible = False
        Griglia.ActiveSheet.Columns(48).Visible = False
        Griglia.ActiveSheet.Columns(49).Visible = False
        Griglia.ActiveSheet.Columns(50).Visible = False


        ' These four device-management buttons are hidden here for every driver; only the driver
        ' 44 branch shows them again.
        btnReadCfg.Visible = False
        btnAddDevice.Visible = False
        btnDelDevice.Visible = False
        btnZWaveConfig.Visible = False

        ' Per-driver layout. Select Case runs only the first Case that lists the value, and each
        ' branch sets visibility, captions, widths and sometimes cell types for the columns the
        ' row loop fills. A driverType that is not listed gets the Case Else layout, with columns
        ' 21, 39 and 40 shown.
        Select Case UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), ""))
            ' Drivers 1, 2 and 46 show min_raw, max_raw, min_eu and max_eu in columns 35 to 38.
            ' They also show swapbytes and swapbits in 39 and 40, and slaveid in 21.
            Case 1, 2, 46
                Griglia.ActiveSheet.Columns(39).Visible = True
                Griglia.ActiveSheet.Columns(40).Visible = True


                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True
                Griglia.ActiveSheet.Columns(21).Visible = True

                Griglia.ActiveSheet.Columns(2).Visible = True

            ' Driver 31 shows columns 4, 5 and 6, which the loop fills from exno, tagambiente and
            ' termnumber. It also makes column 2 free text up to 255 characters instead of a
            ' number.
            Case 31

                Griglia.ActiveSheet.Columns(5).Visible = True
                Griglia.ActiveSheet.Columns(4).Visible = True
                Griglia.ActiveSheet.Columns(6).Visible = True

                Dim HelvarTest As New FarPoint.Win.Spread.CellType.TextCellType
                HelvarTest.MaxLength = 255
                Griglia.ActiveSheet.Columns(2).CellType = HelvarTest

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(2).Visible = True

                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True

            ' Driver 32 also makes column 2 text up to 255 characters, and hides column 21 and the
            ' four min/max columns.
            Case 32

                Dim IRTest As New FarPoint.Win.Spread.CellType.TextCellType
                IRTest.MaxLength = 255
                Griglia.ActiveSheet.Columns(2).CellType = IRTest

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(2).Visible = True

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False


            ' Among these columns, driver 34 keeps only column 21 (slaveid) visible, hiding the
            ' address column as well.
            Case 34

                Griglia.ActiveSheet.Columns(21).Visible = True

                Griglia.ActiveSheet.Columns(2).Visible = False
                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

            ' Driver 35 hides both column 21 and column 2 along with the min/max and swap columns.
            Case 35

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(2).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

            ' Driver 36 makes column 2 whole numbers starting at 0 rather than 1, up to 10000000.
            ' It also shows column 41, which the loop fills from param01 for this driver only.
            Case 36

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(2).Visible = True

                Griglia.ActiveSheet.Columns(41).Visible = True

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False


                Dim IM_List As New FarPoint.Win.Spread.CellType.NumberCellType
                IM_List.MinimumValue = 0
                IM_List.MaximumValue = 10000000
                IM_List.DecimalPlaces = 0
                Griglia.ActiveSheet.Columns(2).CellType = IM_List

                Griglia.ActiveSheet.Columns(21).Label = bDBE.dd("ID_MSGPTI0137")
                Griglia.ActiveSheet.Columns(41).Label = bDBE.dd("ID_MSGPTI0138")

            ' Driver 22 hides column 2 and shows columns 7, 8 and 9. The loop fills 7 and 8 by
            ' splitting each KNX address by type.
            Case 22

                Dim KnxTest As New FarPoint.Win.Spread.CellType.TextCellType
                KnxTest.MaxLength = 255
                Griglia.ActiveSheet.Columns(2).CellType = KnxTest

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(40).Visible = False


                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(2).Visible = False

                Griglia.ActiveSheet.Columns(7).Visible = True
                Griglia.ActiveSheet.Columns(9).Visible = True
                Griglia.ActiveSheet.Columns(8).Visible = True
            Case 23

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(40).Visible = False

            Case 24, 27

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(40).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

            ' Drivers 25, 26 and 43 widen column 21 to whole numbers from 1 to 4194303. They show
            ' columns 22 to 24, where the loop puts tagambiente and devtype, and column 41, which
            ' gets param01, or 0 when param01 is empty.
            Case 25, 26, 43
                Dim InterTest As New FarPoint.Win.Spread.CellType.NumberCellType
                InterTest.MinimumValue = 1
                InterTest.MaximumValue = 4194303
                InterTest.DecimalPlaces = 0

                Griglia.ActiveSheet.Columns(21).CellType = InterTest

                Griglia.ActiveSheet.Columns(22).Visible = True
                Griglia.ActiveSheet.Columns(23).Visible = True
                Griglia.ActiveSheet.Columns(24).Visible = True

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(17).Visible = False
                Griglia.ActiveSheet.Columns(18).Visible = False
                Griglia.ActiveSheet.Columns(19).Visible = False
                Griglia.ActiveSheet.Columns(16).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(2).Label = bDBE.dd("ID_MSGPTI0136")
                Griglia.ActiveSheet.Columns(2).Width = 100

                Griglia.ActiveSheet.Columns(21).Label = bDBE.dd("ID_MSGPTI0135")
                Griglia.ActiveSheet.Columns(21).Width = 110

                Griglia.ActiveSheet.Columns(41).Visible = True
                Griglia.ActiveSheet.Columns(41).Label = bDBE.dd("ID_MSGPTI0061")
                Griglia.ActiveSheet.Columns(41).Width = 110

            ' Driver 38 uses much the same visibility as 25, 26 and 43, with differences. Column
            ' 21 keeps its 1 to 255 type, column 41 stays hidden, and column 25 (MemoryType) is
            ' shown.
            Case 38

                Griglia.ActiveSheet.Columns(22).Visible = True
                Griglia.ActiveSheet.Columns(23).Visible = True
                Griglia.ActiveSheet.Columns(24).Visible = True

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(17).Visible = False
                Griglia.ActiveSheet.Columns(18).Visible = False
                Griglia.ActiveSheet.Columns(19).Visible = False
                Griglia.ActiveSheet.Columns(16).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(25).Visible = True

            ' Driver 3 shows column 21 and columns 26 to 31. Those hold ReadSource, areatype,
            ' devtype, MEMORYTYPE, TERMNUMBER and EXNO. Its rows also pass through
            ' ModificaRigaHakko after loading.
            Case 3
                Griglia.ActiveSheet.Columns(21).Visible = True

                Griglia.ActiveSheet.Columns(28).Visible = True

                Griglia.ActiveSheet.Columns(26).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = True
                Griglia.ActiveSheet.Columns(29).Visible = True
                Griglia.ActiveSheet.Columns(30).Visible = True
                Griglia.ActiveSheet.Columns(31).Visible = True

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

            ' Drivers 4 and 12 show column 20, filled per row from TrovaIndiceFunzioneTechnoBus,
            ' and column 32 (BCD), along with the four min/max columns.
            Case 4, 12
                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(20).Visible = True
                Griglia.ActiveSheet.Columns(32).Visible = True

                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True
            ' For driver 41, column 21 is set visible here and hidden again further down; the last
            ' assignment wins, so it ends hidden. Column 52, the script combo, is made visible in
            ' this branch.
            Case 41

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(20).Visible = False
                Griglia.ActiveSheet.Columns(52).Visible = True

                Griglia.ActiveSheet.Columns(21).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False
                Griglia.ActiveSheet.Columns(32).Visible = False

            ' Drivers 29 and 37 show columns 33 and 34 and give each a two-item combo whose
            ' entries come from bDBE.dd. EditorValue.String makes the cell value the item text
            ' itself, unlike the index-based combos of columns 3 and 52.
            Case 29, 37
                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(20).Visible = True

                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True

                Griglia.ActiveSheet.Columns(33).Visible = True
                Griglia.ActiveSheet.Columns(34).Visible = True

                Dim TempFantiniDeviceType(1) As String
                Dim TempFantiniDeviceTypeC As FarPoint.Win.Spread.CellType.ComboBoxCellType

                TempFantiniDeviceTypeC = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                TempFantiniDeviceTypeC.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.String

                TempFantiniDeviceType(0) = bDBE.dd("ID_MSGPTI0118")
                TempFantiniDeviceType(1) = bDBE.dd("ID_MSGPTI0119")

                TempFantiniDeviceTypeC.Items = TempFantiniDeviceType

                Griglia.ActiveSheet.Columns(33).CellType = TempFantiniDeviceTypeC


                Dim TempFantiniAreaType(1) As String
                Dim TempFantiniAreaTypeC As FarPoint.Win.Spread.CellType.ComboBoxCellType

                TempFantiniAreaTypeC = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                TempFantiniAreaTypeC.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.String

                TempFantiniAreaType(0) = bDBE.dd("ID_MSGPTI0120")
                TempFantiniAreaType(1) = bDBE.dd("ID_MSGPTI0121")

                TempFantiniAreaTypeC.Items = TempFantiniAreaType

                Griglia.ActiveSheet.Columns(34).CellType = TempFantiniAreaTypeC

            Case 7, 9, 11, 13, 14, 15
                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True

            ' Driver 8 turns column 21 into a single digit from 0 to 9 captioned Montante. It
            ' hides column 2 and shows columns 10 to 15 and 28.
            Case 8

                Dim InterTest As New FarPoint.Win.Spread.CellType.NumberCellType
                InterTest.MinimumValue = 0
                InterTest.MaximumValue = 9
                InterTest.DecimalPlaces = 0

                Griglia.ActiveSheet.Columns(21).CellType = InterTest

                Griglia.ActiveSheet.Columns(21).Label = "Montante"

                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False


                Griglia.ActiveSheet.Columns(2).Visible = False

                Griglia.ActiveSheet.Columns(10).Visible = True
                Griglia.ActiveSheet.Columns(11).Visible = True
                Griglia.ActiveSheet.Columns(12).Visible = True
                Griglia.ActiveSheet.Columns(13).Visible = True
                Griglia.ActiveSheet.Columns(14).Visible = True
                Griglia.ActiveSheet.Columns(15).Visible = True

                Griglia.ActiveSheet.Columns(28).Visible = True
                Griglia.ActiveSheet.Columns(28).Label = "Tipo sorgente/Modulo scenario"
                Griglia.ActiveSheet.Columns(28).Width = 255


                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                ' Each column gets its own new ComboBoxCellType with string values, all 96 wide.
                ' Columns 12 to 15 list BTSceltaConf, column 10 lists BTSceltaConfEx and column 11
                ' lists BTSceltaConfVirtEx. The one-element arrays make the last two loops run
                ' once.
                Dim JokerArray As Integer()
                Dim cz As FarPoint.Win.Spread.CellType.ComboBoxCellType

                JokerArray = New Integer() {12, 13, 14, 15}

                For Each Col As Integer In JokerArray
                    cz = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                    cz.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.String
                    cz.Items = BTSceltaConf
                    Griglia.ActiveSheet.Columns(Col).CellType = cz
                    Griglia.ActiveSheet.Columns(Col).Width = 96
                Next

                JokerArray = New Integer() {10}

                For Each Col As Integer In JokerArray
                    cz = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                    cz.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.String
                    cz.Items = BTSceltaConfEx
                    Griglia.ActiveSheet.Columns(Col).CellType = cz
                    Griglia.ActiveSheet.Columns(Col).Width = 96
                Next

                JokerArray = New Integer() {11}

                For Each Col As Integer In JokerArray
                    cz = New FarPoint.Win.Spread.CellType.ComboBoxCellType
                    cz.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.String
                    cz.Items = BTSceltaConfVirtEx
                    Griglia.ActiveSheet.Columns(Col).CellType = cz
                    Griglia.ActiveSheet.Columns(Col).Width = 96
                Next

            ' Driver 10 shows columns 16 to 19. Column 17 holds ReadSource. The others hold
            ' TagAmbiente: the whole value in 16 for DO and AO tags, or its two pipe-separated
            ' parts in 18 and 19 otherwise.
            Case 10

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(17).Visible = True
                Griglia.ActiveSheet.Columns(18).Visible = True
                Griglia.ActiveSheet.Columns(19).Visible = True
                Griglia.ActiveSheet.Columns(16).Visible = True

                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True

            Case 20, 21

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(17).Visible = False
                Griglia.ActiveSheet.Columns(18).Visible = False
                Griglia.ActiveSheet.Columns(19).Visible = False
                Griglia.ActiveSheet.Columns(16).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

            Case 25, 26, 28, 38, 43

                Griglia.ActiveSheet.Columns(22).Visible = True
                Griglia.ActiveSheet.Columns(23).Visible = True
                Griglia.ActiveSheet.Columns(24).Visible = True

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(17).Visible = False
                Griglia.ActiveSheet.Columns(18).Visible = False
                Griglia.ActiveSheet.Columns(19).Visible = False
                Griglia.ActiveSheet.Columns(16).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

            Case 32
                Griglia.ActiveSheet.Columns(21).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(20).Visible = False

                Griglia.ActiveSheet.Columns(17).Visible = False
                Griglia.ActiveSheet.Columns(18).Visible = False
                Griglia.ActiveSheet.Columns(19).Visible = False
                Griglia.ActiveSheet.Columns(16).Visible = False
            ' Driver 33 gives column 21 the caption that the baseline gave column 2, gives column
            ' 2 a new one, and shows columns 22 and 23.
            Case 33

                Griglia.ActiveSheet.Columns(2).Visible = True
                Griglia.ActiveSheet.Columns(2).Label = bDBE.dd("ID_MSGPTI0122")

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(21).Label = bDBE.dd("ID_MSGPTI0049")

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(22).Visible = True
                Griglia.ActiveSheet.Columns(23).Visible = True
                Griglia.ActiveSheet.Columns(17).Visible = False
            ' Driver 40 shows columns 21, 2 and 3 with fixed captions. Both numeric types stop at
            ' 4194303, but column 21 starts at 1 while column 2 allows 0.
            Case 40
                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(21).Label = "Dev instance"
                Griglia.ActiveSheet.Columns(2).Visible = True
                Griglia.ActiveSheet.Columns(2).Label = "Obj instance"
                Griglia.ActiveSheet.Columns(3).Visible = True
                Griglia.ActiveSheet.Columns(3).Label = "Obj type"

                Dim BacnetDevice As New FarPoint.Win.Spread.CellType.NumberCellType
                BacnetDevice.MinimumValue = 1
                BacnetDevice.MaximumValue = 4194303
                BacnetDevice.DecimalPlaces = 0
                Griglia.ActiveSheet.Columns(21).CellType = BacnetDevice

                Dim BacnetObj As New FarPoint.Win.Spread.CellType.NumberCellType
                BacnetObj.MinimumValue = 0
                BacnetObj.MaximumValue = 4194303
                BacnetObj.DecimalPlaces = 0
                Griglia.ActiveSheet.Columns(2).CellType = BacnetObj

                Griglia.ActiveSheet.Columns(21).Width = 96
                Griglia.ActiveSheet.Columns(2).Width = 96

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False
            ' Driver 42 hides column 2 and shows columns 41 to 48, which the loop fills from
            ' param01 to param08. Their captions come from bDBE.dd.
            Case 42
                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(2).Visible = False

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False

                Griglia.ActiveSheet.Columns(41).Visible = True
                Griglia.ActiveSheet.Columns(41).Label = bDBE.dd("ID_MSGPTI0123")

                Griglia.ActiveSheet.Columns(42).Visible = True
                Griglia.ActiveSheet.Columns(42).Label = bDBE.dd("ID_MSGPTI0124")

                Griglia.ActiveSheet.Columns(43).Visible = True
                Griglia.ActiveSheet.Columns(43).Label = bDBE.dd("ID_MSGPTI0125")

                Griglia.ActiveSheet.Columns(44).Visible = True
                Griglia.ActiveSheet.Columns(44).Label = bDBE.dd("ID_MSGPTI0126")

                Griglia.ActiveSheet.Columns(45).Visible = True
                Griglia.ActiveSheet.Columns(45).Label = bDBE.dd("ID_MSGPTI0127")

                Griglia.ActiveSheet.Columns(46).Visible = True
                Griglia.ActiveSheet.Columns(46).Label = bDBE.dd("ID_MSGPTI0128")

                Griglia.ActiveSheet.Columns(47).Visible = True
                Griglia.ActiveSheet.Columns(47).Label = bDBE.dd("ID_MSGPTI0129")

                Griglia.ActiveSheet.Columns(48).Visible = True
                Griglia.ActiveSheet.Columns(48).Label = bDBE.dd("ID_MSGPTI0130")
            ' Driver 44 is the only one that shows btnReadCfg, btnAddDevice, btnDelDevice and
            ' btnZWaveConfig. It uses columns 2, 5 and 21 and the param columns 41 to 43.
            Case 44
                btnReadCfg.Visible = True
                btnAddDevice.Visible = True
                btnDelDevice.Visible = True
                btnZWaveConfig.Visible = True

                Griglia.ActiveSheet.Columns(2).Visible = True
                Griglia.ActiveSheet.Columns(2).Label = "Node id"

                Griglia.ActiveSheet.Columns(5).Visible = True
                Griglia.ActiveSheet.Columns(5).Label = "Index"

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(21).Label = "Cmd"

                Griglia.ActiveSheet.Columns(41).Visible = True
                Griglia.ActiveSheet.Columns(41).Label = "Label"

                Griglia.ActiveSheet.Columns(42).Visible = True
                Griglia.ActiveSheet.Columns(42).Label = "Units"

                Griglia.ActiveSheet.Columns(43).Visible = True
                Griglia.ActiveSheet.Columns(43).Label = "Instance"

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(22).Visible = False
                Griglia.ActiveSheet.Columns(23).Visible = False
                Griglia.ActiveSheet.Columns(17).Visible = False

            ' Driver 45 hides columns 2, 21 and 42 while still setting their captions. It shows
            ' column 5 as Par, 300 wide, and column 41 as Address, which holds param01.
            Case 45
                Griglia.ActiveSheet.Columns(2).Visible = False
                Griglia.ActiveSheet.Columns(2).Label = "Non va bene Address"

                Griglia.ActiveSheet.Columns(5).Visible = True
                Griglia.ActiveSheet.Columns(5).Label = "Par"
                Griglia.ActiveSheet.Columns(5).Width = 300

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(21).Label = "Cmd"

                Griglia.ActiveSheet.Columns(41).Visible = True
                Griglia.ActiveSheet.Columns(41).Label = "Address"
                Griglia.ActiveSheet.Columns(41).Width = 200

                Griglia.ActiveSheet.Columns(42).Visible = False
                Griglia.ActiveSheet.Columns(42).Label = "Units"

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(22).Visible = False
                Griglia.ActiveSheet.Columns(23).Visible = False
                Griglia.ActiveSheet.Columns(17).Visible = False
            ' Driver 48 shows column 2 and keeps 5, 21, 41 and 42 hidden while still setting their
            ' captions and widths.
            Case 48

                Griglia.ActiveSheet.Columns(2).Visible = True

                Griglia.ActiveSheet.Columns(5).Visible = False
                Griglia.ActiveSheet.Columns(5).Label = "Par"
                Griglia.ActiveSheet.Columns(5).Width = 300

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(21).Label = "Cmd"

                Griglia.ActiveSheet.Columns(41).Visible = False
                Griglia.ActiveSheet.Columns(41).Label = "Address"
                Griglia.ActiveSheet.Columns(41).Width = 200

                Griglia.ActiveSheet.Columns(42).Visible = False
                Griglia.ActiveSheet.Columns(42).Label = "Units"

                Griglia.ActiveSheet.Columns(35).Visible = False
                Griglia.ActiveSheet.Columns(36).Visible = False
                Griglia.ActiveSheet.Columns(37).Visible = False
                Griglia.ActiveSheet.Columns(38).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(22).Visible = False
                Griglia.ActiveSheet.Columns(23).Visible = False
                Griglia.ActiveSheet.Columns(17).Visible = False
            ' Driver 47 shows column 2 as Address, column 5 (tagambiente) as Node dst and column
            ' 30 (TERMNUMBER) as Node src. It also shows column 41 (param01) and the four min/max
            ' columns.
            Case 47
                Griglia.ActiveSheet.Columns(2).Visible = True
                Griglia.ActiveSheet.Columns(2).Label = "Address"

                Griglia.ActiveSheet.Columns(5).Visible = True
                Griglia.ActiveSheet.Columns(5).Label = "Node dst"
                Griglia.ActiveSheet.Columns(5).Width = 80
                Griglia.ActiveSheet.Columns(5).HorizontalAlignment = CellHorizontalAlignment.Right

                Griglia.ActiveSheet.Columns(21).Visible = False
                Griglia.ActiveSheet.Columns(21).Label = "N.A."

                Griglia.ActiveSheet.Columns(30).Visible = True
                Griglia.ActiveSheet.Columns(30).Label = "Node src"
                Griglia.ActiveSheet.Columns(30).Width = 80

                Griglia.ActiveSheet.Columns(41).Visible = True
                Griglia.ActiveSheet.Columns(41).Label = "Net ID"

                Griglia.ActiveSheet.Columns(35).Visible = True
                Griglia.ActiveSheet.Columns(36).Visible = True
                Griglia.ActiveSheet.Columns(37).Visible = True
                Griglia.ActiveSheet.Columns(38).Visible = True

                Griglia.ActiveSheet.Columns(40).Visible = False
                Griglia.ActiveSheet.Columns(39).Visible = False
                Griglia.ActiveSheet.Columns(22).Visible = False
                Griglia.ActiveSheet.Columns(23).Visible = False
                Griglia.ActiveSheet.Columns(17).Visible = False
            ' Any driver not listed above shows column 21 and the swap columns 39 and 40.
            Case Else

                Griglia.ActiveSheet.Columns(21).Visible = True
                Griglia.ActiveSheet.Columns(27).Visible = False

                Griglia.ActiveSheet.Columns(40).Visible = True
                Griglia.ActiveSheet.Columns(39).Visible = True

        End Select
        ' dstag is created new on each call, so nothing from an earlier device is in it.
        Dim dstag As New DataSet
        Dim Query As String
        ' Loads every tag of the device joined to its script, so each row carries
        ' scriptdescription. The left join keeps tags with no matching script, whose
        ' scriptdescription is then null. The device id goes in as a quoted literal with each
        ' single quote doubled. Ordering by ID fixes the grid row order.
        Query = "select tbl_tags.*, tbl_scripts.scriptdescription from tbl_tags left join tbl_scripts on tbl_tags.scripttoexecute=tbl_scripts.idscript where id_device='" & Replace(Convert.ToString(dsDev.Tables(0).Rows(r).Item("id")), "'", "''") & "' ORDER BY tbl_tags.ID"

        bDBE.cu.readQuery(Query, dstag)

        ' Scratch values reused across rows for the TagAmbiente and address splits.
        Dim splitted() As String
        Dim indirizzo As String

        Dim tagsOverExceedOccurred As Boolean = False

        Dim j As Integer = 0

        ' j is the grid row for the current tag.
        For Each oneRow As DataRow In dstag.Tables(0).Rows

            Try

                ' The grid was sized to MaxTagSupportati rows, and each extra tag grows it by one
                ' row and sets the flag for the final warning. With a limit of 100 and 102 tags,
                ' rows 100 and 101 are added, RowCount ends at 102 and one message is shown.
                If j >= Griglia.ActiveSheet.RowCount Then
                    Griglia.ActiveSheet.RowCount += 1
                    tagsOverExceedOccurred = True
                End If

                ' Columns 0 to 2 hold id, description and address for every driver, each read
                ' through ReadDbNODBNull with "" passed as the second argument.
                Griglia.ActiveSheet.Cells(j, 0).Text = bDBE.ReadDbNODBNull(oneRow("id"), "")
                Griglia.ActiveSheet.Cells(j, 1).Text = bDBE.ReadDbNODBNull(oneRow("description"), "")
                Griglia.ActiveSheet.Cells(j, 2).Text = bDBE.ReadDbNODBNull(oneRow("address"), "")

                ' For driver 43, stored type names with a WDB prefix are shown without it, so "WDB
                ' DIMMER" becomes "DIMMER". Any other value is copied unchanged. The comparison
                ' with 43 converts the driverType text to a number.
                If UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")) = 43 Then

                    Dim tipo43 As String = bDBE.ReadDbNODBNull(oneRow("type"), "")
                    Select Case tipo43
                        Case "WDB DIMMER"
                            tipo43 = "DIMMER"
                        Case "WDB AUTOMATISMO"
                            tipo43 = "AUTOMATISMO"
                        Case "WDB TERMOSTATO"
                            tipo43 = "TERMOSTATO"
                        Case "WDB SCENARIO"
                            tipo43 = "SCENARIO"
                        Case "WDB GRUPPO"
                            tipo43 = "GRUPPO"
                    End Select
                    Griglia.ActiveSheet.Cells(j, 3).Text = tipo43
                ElseIf UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")) = 48 Then
                    ' Driver 48 shows a stored KNXAUTO as AUTO. Every other type passes through
                    ' unchanged.
                    Dim tipo48 As String = bDBE.ReadDbNODBNull(oneRow("type"), "")

                    Select Case tipo48
                        Case "KNXAUTO"

                            tipo48 = "AUTO"

                    End Select

                    Griglia.ActiveSheet.Cells(j, 3).Text = tipo48
                Else
                    Griglia.ActiveSheet.Cells(j, 3).Text = bDBE.ReadDbNODBNull(oneRow("type"), "")

                End If



                ' These are written through Value rather than Text: 26 ReadSource, 27 areatype, 29
                ' MEMORYTYPE, 30 TERMNUMBER and 31 EXNO. They are filled for every driver whether
                ' or not the layout shows them.
                Griglia.ActiveSheet.Cells(j, 26).Value = bDBE.ReadDbNODBNull(oneRow("ReadSource"), "")
                Griglia.ActiveSheet.Cells(j, 27).Value = bDBE.ReadDbNODBNull(oneRow("areatype"), "")
                Griglia.ActiveSheet.Cells(j, 29).Value = bDBE.ReadDbNODBNull(oneRow("MEMORYTYPE"), "")
                Griglia.ActiveSheet.Cells(j, 30).Value = bDBE.ReadDbNODBNull(oneRow("TERMNUMBER"), "")
                Griglia.ActiveSheet.Cells(j, 31).Value = bDBE.ReadDbNODBNull(oneRow("EXNO"), "")


                ' slaveid is written as text into column 21, whichever numeric cell type the
                ' layout gave that column.
                Griglia.ActiveSheet.Cells(j, 21).Text = bDBE.ReadDbNODBNull(oneRow("slaveid"), "")
                Griglia.ActiveSheet.Cells(j, 32).Text = bDBE.ReadDbNODBNull(oneRow("BCD"), "")


                ' min_raw, max_raw, min_eu and max_eu fill columns 35 to 38 for every driver, even
                ' where those columns are hidden.
                Griglia.ActiveSheet.Cells(j, 35).Text = bDBE.ReadDbNODBNull(oneRow("min_raw"), "")
                Griglia.ActiveSheet.Cells(j, 36).Text = bDBE.ReadDbNODBNull(oneRow("max_raw"), "")
                Griglia.ActiveSheet.Cells(j, 37).Text = bDBE.ReadDbNODBNull(oneRow("min_eu"), "")
                Griglia.ActiveSheet.Cells(j, 38).Text = bDBE.ReadDbNODBNull(oneRow("max_eu"), "")

                Griglia.ActiveSheet.Cells(j, 39).Value = bDBE.ReadDbNODBNull(oneRow("swapbytes"), "")
                Griglia.ActiveSheet.Cells(j, 40).Text = bDBE.ReadDbNODBNull(oneRow("swapbits"), "")

                Griglia.ActiveSheet.Cells(j, 51).Text = bDBE.ReadDbNODBNull(oneRow("notes"), "")

                ' ReadSource also goes into column 17, alongside the copy in column 26.
                Griglia.ActiveSheet.Cells(j, 17).Text = bDBE.ReadDbNODBNull(oneRow("ReadSource"), "")

                Griglia.ActiveSheet.Cells(j, 28).Text = bDBE.ReadDbNODBNull(oneRow("devtype"), "")
                ' Text gets the description from the left join, or an empty string for a tag with
                ' no script.
                Griglia.ActiveSheet.Cells(j, 52).Text = bDBE.ReadDbNODBNull(oneRow("scriptdescription"), "")

                ' The test uses column 3's text after the renaming above. DO and AO tags keep
                ' TagAmbiente whole in column 16. Other tags expect two parts separated by a pipe,
                ' so "A|B" puts A in 18 and B in 19. A value with no pipe makes splitted(1) throw
                ' after column 18 is written, and the empty Catch swallows it.
                If Griglia.ActiveSheet.Cells(j, 3).Text = "DO" Or Griglia.ActiveSheet.Cells(j, 3).Text = "AO" Then
                    Try
                        Griglia.ActiveSheet.Cells(j, 16).Text = bDBE.ReadDbNODBNull(oneRow("TagAmbiente"), "")

                    Catch ex As Exception
                    End Try
                Else
                    Try

                        If bDBE.ReadDbNODBNull(oneRow("TagAmbiente"), "") <> "" Then
                            splitted = Split(bDBE.ReadDbNODBNull(oneRow("TagAmbiente"), ""), "|")
                            Griglia.ActiveSheet.Cells(j, 18).Text = splitted(0)
                            Griglia.ActiveSheet.Cells(j, 19).Text = splitted(1)
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' The address is split by KNX type, keyed on column 3's text. The part before the
                ' first hyphen goes to column 7 and the next part to column 8, and composite types
                ' split each part again on commas and add captions. The null check comes first so
                ' the comparison below never sees DBNull.
                If Not IsDBNull(oneRow("address")) Then
                    If oneRow("address") <> "" Then
                        indirizzo = oneRow("address")

                        Try


                            Select Case Griglia.ActiveSheet.Cells(j, 3).Text.ToUpper


                                Case "KNXLUCE"
                                    Griglia.ActiveSheet.Cells(j, 7).Text = indirizzo.Split("-")(0)
                                    Griglia.ActiveSheet.Cells(j, 8).Text = indirizzo.Split("-")(1)


                                ' For example, "1/0/1,1/0/2-1/0/3,1/0/4,1/0/5" gives column 7
                                ' "ON/OFF:1/0/1-VALORE %:1/0/2" and column 8 "ON/OFF:1/0/3-EVENTO
                                ' DIMMER:1/0/4-VALORE %:1/0/5". A part with too few pieces throws
                                ' IndexOutOfRangeException; it is caught below, and the columns
                                ' stay as written so far.
                                Case "KNXDIMMER"
                                    Griglia.ActiveSheet.Cells(j, 7).Text = "ON/OFF:" & indirizzo.Split("-")(0).Split(",")(0) & "-VALORE %:" & indirizzo.Split("-")(0).Split(",")(1)
                                    Griglia.ActiveSheet.Cells(j, 8).Text = "ON/OFF:" & indirizzo.Split("-")(1).Split(",")(0) & "-EVENTO DIMMER:" & indirizzo.Split("-")(1).Split(",")(1) & "-VALORE %:" & indirizzo.Split("-")(1).Split(",")(2)

                                Case "KNXAUTO"
                                    Griglia.ActiveSheet.Cells(j, 7).Text = "SU/GIU:" & indirizzo.Split("-")(0).Split(",")(0) & "-STOP:" & indirizzo.Split("-")(0).Split(",")(1)
                                    Griglia.ActiveSheet.Cells(j, 8).Text = "SU/GIU:" & indirizzo.Split("-")(1).Split(",")(0) & "-STOP:" & indirizzo.Split("-")(1).Split(",")(1)

                                Case "KNXAUTO2M"
                                    Griglia.ActiveSheet.Cells(j, 7).Text = "SU:" & indirizzo.Split("-")(0).Split(",")(0) & "-GIU:" & indirizzo.Split("-")(0).Split(",")(1)
                                    Griglia.ActiveSheet.Cells(j, 8).Text = "SU:" & indirizzo.Split("-")(1).Split(",")(0) & "-GIU:" & indirizzo.Split("-")(1).Split(",")(1)


                                Case "KNXAO_FLOAT", "KNXBYTE_AO"
                                    Griglia.ActiveSheet.Cells(j, 7).Text = indirizzo.Split("-")(0)
                                    Griglia.ActiveSheet.Cells(j, 8).Text = indirizzo.Split("-")(1)

                                ' Input-only KNX types put the whole address in column 8 and clear
                                ' column 7.
                                Case "KNXAI_FLOAT", "KNXBYTE_AI"
                                    Griglia.ActiveSheet.Cells(j, 7).Text = ""
                                    Griglia.ActiveSheet.Cells(j, 8).Text = indirizzo

                            End Select
                        Catch ex As Exception
                        End Try

                    End If
                End If


                ' tagambiente is copied into 22 and 5, devtype into 24, MemoryType into 25, exno
                ' into 4 and termnumber into 6. Whichever of these the driver's layout shows then
                ' already holds the value.
                Griglia.ActiveSheet.Cells(j, 22).Value = bDBE.ReadDbNODBNull(oneRow("tagambiente"), "")
                Griglia.ActiveSheet.Cells(j, 24).Value = bDBE.ReadDbNODBNull(oneRow("devtype"), "")
                Griglia.ActiveSheet.Cells(j, 25).Value = bDBE.ReadDbNODBNull(oneRow("MemoryType"), "")

                Griglia.ActiveSheet.Cells(j, 5).Value = bDBE.ReadDbNODBNull(oneRow("tagambiente"), "")
                Griglia.ActiveSheet.Cells(j, 4).Value = bDBE.ReadDbNODBNull(oneRow("exno"), "")
                Griglia.ActiveSheet.Cells(j, 6).Value = bDBE.ReadDbNODBNull(oneRow("termnumber"), "")

                ' Fantini rows: TERMO puts devtype into 34 and areatype into 33, the two string
                ' combos set up for drivers 29 and 37, while TEMP sets both to 0.
                Select Case Griglia.ActiveSheet.Cells(j, 3).Text.ToUpper
                    Case "TERMO FANTINI COSMI"
                        Griglia.ActiveSheet.Cells(j, 34).Value = bDBE.ReadDbNODBNull(oneRow("devtype"), "")
                        Griglia.ActiveSheet.Cells(j, 33).Value = bDBE.ReadDbNODBNull(oneRow("areatype"), "")
                    Case "TEMP FANTINI COSMI"
                        Griglia.ActiveSheet.Cells(j, 34).Value = 0
                        Griglia.ActiveSheet.Cells(j, 33).Value = 0

                End Select

                ' The param columns depend on the driver. Drivers 42, 44, 45, 47 and 48 copy
                ' param01 to param08 into columns 41 to 48. Driver 36 copies only param01, and 25,
                ' 26 and 43 put param01 in column 41.
                Select Case bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")
                    Case 42, 44, 45, 47, 48
                        Griglia.ActiveSheet.Cells(j, 41).Value = bDBE.ReadDbNODBNull(oneRow("param01"), "")
                        Griglia.ActiveSheet.Cells(j, 42).Value = bDBE.ReadDbNODBNull(oneRow("param02"), "")
                        Griglia.ActiveSheet.Cells(j, 43).Value = bDBE.ReadDbNODBNull(oneRow("param03"), "")
                        Griglia.ActiveSheet.Cells(j, 44).Value = bDBE.ReadDbNODBNull(oneRow("param04"), "")
                        Griglia.ActiveSheet.Cells(j, 45).Value = bDBE.ReadDbNODBNull(oneRow("param05"), "")
                        Griglia.ActiveSheet.Cells(j, 46).Value = bDBE.ReadDbNODBNull(oneRow("param06"), "")
                        Griglia.ActiveSheet.Cells(j, 47).Value = bDBE.ReadDbNODBNull(oneRow("param07"), "")
                        Griglia.ActiveSheet.Cells(j, 48).Value = bDBE.ReadDbNODBNull(oneRow("param08"), "")

                    Case 36

                        Griglia.ActiveSheet.Cells(j, 41).Value = bDBE.ReadDbNODBNull(oneRow("param01"), "")

                    Case 25, 26, 43

                        Dim p01 As String = bDBE.ReadDbNODBNull(oneRow("param01"), "")
                        ' An empty param01 becomes the number 0, so "" shows as 0 while "7" stays
                        ' "7".
                        Griglia.ActiveSheet.Cells(j, 41).Value = IIf(p01 = "", 0, p01)


                End Select
            Catch ex As Exception
                ' A failure while filling this row shows a critical message box carrying
                ' ex.Message through bDBE.dd. The loop then carries on, so one bad row does not
                ' stop the rest, and cells written before the failure stay.
                MsgBox(bDBE.dd("ID_MSGPTI0045", ex.Message), MsgBoxStyle.Critical)
            End Try


            Try
                ' This runs outside the fill Try, so it also runs for a row whose fill failed.
                ' Column 20 gets the result from devtype and the upper-cased type; any exception
                ' is ignored and the cell is left as it was.
                Griglia.ActiveSheet.Cells(j, 20).Value = TrovaIndiceFunzioneTechnoBus(bDBE.ReadDbNODBNull(oneRow("devtype"), ""), UCase(bDBE.ReadDbNODBNull(oneRow("type"), "")))
            Catch ex As Exception
            End Try

            ' Called for every tag, with grid row j and device row r, after the row is filled or
            ' has failed. It sits outside any Try, so an exception there leaves the method.
            Modificariga(j, r)

            ' Only driver 3 rows get the extra ModificaRigaHakko pass, after Modificariga.
            If UCase(bDBE.ReadDbNODBNull(dsDev.Tables(0).Rows(r).Item("driverType"), "")) = 3 Then
                ModificaRigaHakko(j)
            End If


            ' j advances for every tag, including ones whose fill failed, so grid rows follow the
            ' query's ID order with no gaps.
            j += 1

        Next

        ' Click-sorting is enabled on id, description, address, type and column 21, only after all
        ' rows are in place.
        Griglia.ActiveSheet.Columns(0).AllowAutoSort = True
        Griglia.ActiveSheet.Columns(1).AllowAutoSort = True
        Griglia.ActiveSheet.Columns(2).AllowAutoSort = True
        Griglia.ActiveSheet.Columns(3).AllowAutoSort = True
        Griglia.ActiveSheet.Columns(21).AllowAutoSort = True

        ' Cleared after all the cell writes above, so the freshly loaded grid starts out as
        ' unmodified.
        DatiModificati = False

        ' Shown once after the loop, however many extra rows were added.
        If tagsOverExceedOccurred Then
            MsgBox("Tags count exceeded license limit", MsgBoxStyle.Exclamation)
        End If

    End Sub
End Class
