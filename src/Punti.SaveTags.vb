' Saves one device's tag grid to tbl_tags by replacing all of that device's rows inside one
' transaction. SaveTags checks the fields and the row limit, then deletes the tags queued in
' TagToRemove and every tbl_tags row of the device. It then builds one INSERT per non-empty grid
' row, appending quoted values in the exact order of the column list and choosing them by
' driverType. SqlText escapes the grid texts placed in the statements. On success the extended
' script parameters are saved, the transaction commits and DatiModificati is cleared; an exception
' shows an error and leads to a rollback.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class Punti

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the shape of a DoWork handler: the caller passes an Object array in e.Argument whose
    ''' elements 0 and 1 are row indices into dsDev.Tables(0). Both indices are used. The driverType
    ''' that picks most value layouts comes from the currDevId row, while the KNX checks, the
    ''' extra-parameter layout and the id_device value come from the currSelDev row.
    ''' </summary>
    Public Sub SaveTags(sender As Object, e As DoWorkEventArgs)
        Dim args As Object() = e.Argument
        Dim currDevId As Integer = args(0)
        Dim currSelDev As Integer = args(1)

        Try
            ' A False result from ControllaCampi stops the save before anything is deleted or
            ' written.
            If Not ControllaCampi(currDevId, currSelDev) Then Return

            ' GetLastNonEmptyRow gives a zero-based row index, so adding 1 turns it into a row
            ' count that includes any empty rows in between; a last filled row at index 99 counts
            ' as 100 rows and is refused when NSS.MaxTagSupportati is 99.
            If Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1 > NSS.MaxTagSupportati Then
                NSS.WaitError(NSS.Traduci("ID_MSGPTI0001", New String() {NSS.MaxTagSupportati}))
                Return
            End If
            ' The deletes, every insert and Save_TagParamExtScript all run between
            ' BeginTransaction and CommitTransaction, so an exception on any row reaches the Catch
            ' and its RollbackTransaction instead of the commit.
            NSS.cu.BeginTransaction()
            'cancello i punti da eliminare
            If Not TagToRemove Is Nothing Then
                ' Each queued name is passed to NSS.DeleteTagRecursive, and the list is cleared
                ' afterwards so a later save does not process the same names again.
                For Each objTag As String In TagToRemove
                    NSS.DeleteTagRecursive(objTag)
                Next
                TagToRemove.Clear()
            End If
            'Cancello tutti i punti e poi ricreo tutti i punti...
            NSS.cu.execQuery("delete from tbl_tags where id_device='" & SqlText(dsDev.Tables(0).Rows(currSelDev).Item("ID")) & "'")

            Dim sqlTestoQuery As String
            ' With extra params the statement lists 32 columns, otherwise 22; each row's value
            ' string must supply exactly that many values in the listed order.
            If NSS.TagHasExtraParams Then
                sqlTestoQuery = "insert into tbl_tags (bcd, id, description, address, type, areatype, devtype, slaveid, min_raw, max_raw, min_eu, max_eu, swapbytes, swapbits,  notes, id_device,ScriptToExecute,ReadSource,TagAmbiente,MemoryType,TermNumber,ExNo,Param01,Param02,Param03,Param04,Param05,Param06,Param07,Param08,Param09,Param10) values ("
            Else
                sqlTestoQuery = "insert into tbl_tags (bcd, id, description, address, type, areatype, devtype, slaveid, min_raw, max_raw, min_eu, max_eu, swapbytes, swapbits,  notes, id_device,ScriptToExecute,ReadSource,TagAmbiente,MemoryType,TermNumber,ExNo) values ("
            End If
            ' Loops up to and including the last row holding data, and IsEmptyLine skips blank
            ' rows in between so they produce no insert.
            For rowLine = 0 To Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If IsEmptyLine(rowLine) Then Continue For
                Dim sqlValori As String
                ' bcd comes from column 32. It becomes '1' when the cell holds True or 1, and '0'
                ' when it holds anything else or its text is empty.
                If Griglia.ActiveSheet.Cells(rowLine, 32).Text <> "" Then
                    If Griglia.ActiveSheet.Cells(rowLine, 32).Value = True Then
                        sqlValori = "'1'"
                    ElseIf Griglia.ActiveSheet.Cells(rowLine, 32).Value = 1 Then
                        sqlValori = "'1'"
                    Else
                        sqlValori = "'0'"
                    End If
                Else
                    sqlValori = "'0'"
                End If
                ' The values from here follow the column list. They are id from column 0,
                ' description from column 1, address from column 2 and type from column 3. Then
                ' come areatype, devtype and slaveid, the four scaling limits, the two swap flags,
                ' notes, id_device and ScriptToExecute. Five more fields follow, and finally the
                ' optional ten parameters.
                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 0).Text) & "'"
                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 1).Text) & "'"
                ' For this driverType the address in column 2 is rebuilt from columns 7 and 8 and
                ' written back into the grid cell, so the rebuilt address is both saved and left
                ' visible in the grid.
                If UCase(NSS.MKT(dsDev.Tables(0).Rows(Integer.Parse(currSelDev)).Item("driverType"), "")) = 22 Then 'KNX
                    Dim ObjTypeName As String = Griglia.ActiveSheet.Cells(rowLine, 3).Text.ToUpper
                    Select Case ObjTypeName
                        Case "KNXLUCE"
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text = Griglia.ActiveSheet.Cells(rowLine, 7).Text & "-" & Griglia.ActiveSheet.Cells(rowLine, 8).Text
                        Case "KNXDIMMER"
                            ' Column 7 is split on "-", each part is split on ":", and only the
                            ' text after the first colon is kept. For example, column 7 "a:1-b:2"
                            ' and column 8 "c:3-d:4-e:5" give the address "1,2-3,4,5". A part
                            ' without a colon raises an exception, which ends in the Catch and its
                            ' rollback.
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text = Griglia.ActiveSheet.Cells(rowLine, 7).Text.Split("-")(0).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 7).Text.Split("-")(1).Split(":")(1)
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text &= "-" & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(0).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(1).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(2).Split(":")(1)
                        Case "KNXAUTO"
                            ' Same scheme as the dimmer but with two parts from each column, so
                            ' "a:1-b:2" and "c:3-d:4" give "1,2-3,4"; any parts after the second
                            ' are ignored.
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text = Griglia.ActiveSheet.Cells(rowLine, 7).Text.Split("-")(0).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 7).Text.Split("-")(1).Split(":")(1)
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text &= "-" & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(0).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(1).Split(":")(1)
                        Case "KNXAUTO2M"
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text = Griglia.ActiveSheet.Cells(rowLine, 7).Text.Split("-")(0).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 7).Text.Split("-")(1).Split(":")(1)
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text &= "-" & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(0).Split(":")(1) & "," & Griglia.ActiveSheet.Cells(rowLine, 8).Text.Split("-")(1).Split(":")(1)
                        Case "KNXAI_FLOAT", "KNXBYTE_AI"
                            ' Analog inputs take the address from column 8 alone, while the analog
                            ' outputs below join columns 7 and 8 with "-".
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text = Griglia.ActiveSheet.Cells(rowLine, 8).Text
                        Case "KNXAO_FLOAT", "KNXBYTE_AO"
                            Griglia.ActiveSheet.Cells(rowLine, 2).Text = Griglia.ActiveSheet.Cells(rowLine, 7).Text & "-" & Griglia.ActiveSheet.Cells(rowLine, 8).Text
                    End Select
                End If
                'Se il dev a WDB non è collegato il driver direttamente ma viene inserito qua il tag da "GALTERO.ANALOG_VALUE" a "WDB_ANALOG_VALUE"
                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 2).Text) & "'"
                ' This driverType prefixes "WDB " to five known type names, so "DIMMER" is stored
                ' as "WDB DIMMER"; any other type text is stored as entered.
                If UCase(NSS.MKT(dsDev.Tables(0).Rows(currDevId).Item("driverType"), "")) = 43 Then
                    Dim cellValNameTypePoint As String = Griglia.ActiveSheet.Cells(rowLine, 3).Text
                    Select Case cellValNameTypePoint
                        Case "DIMMER"
                            cellValNameTypePoint = "WDB DIMMER"
                        Case "AUTOMATISMO"
                            cellValNameTypePoint = "WDB AUTOMATISMO"
                        Case "TERMOSTATO"
                            cellValNameTypePoint = "WDB TERMOSTATO"
                        Case "SCENARIO"
                            cellValNameTypePoint = "WDB SCENARIO"
                        Case "GRUPPO"
                            cellValNameTypePoint = "WDB GRUPPO"
                    End Select
                    sqlValori &= ",'" & SqlText(cellValNameTypePoint) & "'"
                ElseIf UCase(NSS.MKT(dsDev.Tables(0).Rows(currDevId).Item("driverType"), "")) = 48 Then
                    Dim typePoint As String = Griglia.ActiveSheet.Cells(rowLine, 3).Text
                    Select Case typePoint
                        Case "AUTO"
                            typePoint = "KNXAUTO"
                    End Select
                    sqlValori &= ",'" & SqlText(typePoint) & "'"
                Else
                    sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 3).Text) & "'"
                End If

                ' Each branch appends exactly three values, filling areatype, devtype and slaveid,
                ' with driverType read from the currDevId row.
                Select Case UCase(NSS.MKT(dsDev.Tables(0).Rows(currDevId).Item("driverType"), ""))
                    Case 3 'PROCONOS
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 27).Value) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 28).Value) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Value) & "'"
                    Case 41
                        sqlValori &= ",'0'"
                        sqlValori &= ",'0'"
                        sqlValori &= ",'0'"
                    Case 29, 37
                        ' Type names are upper-cased before matching, so grid text in any letter
                        ' case selects the same branch. For digital, analog output and analog
                        ' input points, devtype is the text returned by the matching StringaCombo
                        ' function for the combo value in column 20.
                        Select Case UCase(Griglia.ActiveSheet.Cells(rowLine, 3).Text)
                            Case "TERMO FANTINI COSMI"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 33).Value) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 34).Value) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Value) & "'"
                            Case "TEMP FANTINI COSMI"
                                sqlValori &= ",'0'"
                                sqlValori &= ",'0'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Value) & "'"
                            Case "GALTERO SONDA"
                                sqlValori &= ",'0'"
                                sqlValori &= ",'0'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Value) & "'"
                            Case "DI", "DO"
                                sqlValori &= ",'0','" & SqlText(StringaComboDigitali_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                            Case "AO"
                                sqlValori &= ",'0','" & SqlText(StringaComboAnalogici_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                            Case "AI"
                                sqlValori &= ",'0','" & SqlText(StringaComboAI_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                            Case "TZONA" 'Nei termo questo valore non verra' inserito o letto dalla tabella
                                sqlValori &= ",'0','" & SqlText(StringaComboDigitali_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'0'"
                            Case "TAG SERVIZIO" 'Nei termo questo valore non verra' inserito o letto dalla tabella
                                sqlValori &= ",'0','" & SqlText(StringaComboDigitali_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'0'"
                            Case Else
                                sqlValori &= ",'0'"
                                sqlValori &= ",'0'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                        End Select
                    ' Here areatype is always '0' and is appended before the type check, so each
                    ' inner branch adds only devtype and slaveid.
                    Case 4, 12
                        sqlValori &= ",'0'"
                        Select Case UCase(Griglia.ActiveSheet.Cells(rowLine, 3).Text)
                            Case "DI", "DO"
                                sqlValori &= ",'" & SqlText(StringaComboDigitali_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                            Case "AO"
                                sqlValori &= ",'" & SqlText(StringaComboAnalogici_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                            Case "AI"
                                sqlValori &= ",'" & SqlText(StringaComboAI_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                            Case "TZONA" 'Nei termo questo valore non verra' inserito o letto dalla tabella
                                sqlValori &= ",'" & SqlText(StringaComboDigitali_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'0'"
                            Case "TAG SERVIZIO" 'Nei termo questo valore non verra' inserito o letto dalla tabella
                                sqlValori &= ",'" & SqlText(StringaComboDigitali_v(Griglia.ActiveSheet.Cells(rowLine, 20).Value)) & "'"
                                sqlValori &= ",'0'"
                            Case Else
                                sqlValori &= ",'0'"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                        End Select
                    Case 8
                        sqlValori &= ",'0'"
                        ' devtype comes from column 28, with "0" as the fallback passed to
                        ' NSS.NullToString; a blank or whitespace-only column 21 stores slaveid as
                        ' '0'.
                        sqlValori &= ",'" & SqlText(NSS.NullToString(Griglia.ActiveSheet.Cells(rowLine, 28).Value, "0")) & "'"
                        If Griglia.ActiveSheet.Cells(rowLine, 21).Text.Trim = "" Then
                            sqlValori &= ",'0'"
                        Else
                            sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                        End If

                    Case 25, 26, 28, 38, 43
                        'I nuovi driver senza opzioni vanno qua dentro
                        Dim txtLcdAddress As String = Griglia.ActiveSheet.Cells(rowLine, 24).Text
                        ' An empty column 24 is stored as devtype '0'.
                        If txtLcdAddress = "" Then txtLcdAddress = "0"
                        sqlValori &= ",'0'"
                        sqlValori &= ",'" & SqlText(txtLcdAddress) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                    Case 36
                        ' devtype is "33" when the type text is exactly "SENSOR" and "1"
                        ' otherwise; the value is inserted without SqlText because it can only be
                        ' one of these two literals.
                        Dim ObjTypeName As String = "1"
                        If Griglia.ActiveSheet.Cells(rowLine, 3).Text = "SENSOR" Then ObjTypeName = "33"
                        sqlValori &= ",'0'"
                        sqlValori &= ",'" & ObjTypeName & "'"
                        If Griglia.ActiveSheet.Cells(rowLine, 21).Text.Trim <> "" Then
                            sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                        Else
                            sqlValori &= ",'0'"
                        End If

                    ' Drivers not listed store '0' for areatype and devtype, and slaveid from
                    ' column 21, or '0' when that cell is blank.
                    Case Else
                        sqlValori &= ",'0'"
                        sqlValori &= ",'0'"
                        If Griglia.ActiveSheet.Cells(rowLine, 21).Text.Trim <> "" Then
                            sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 21).Text) & "'"
                        Else
                            sqlValori &= ",'0'"
                        End If
                End Select

                ' These four values fill min_raw, max_raw, min_eu and max_eu; KNX dimmers get the
                ' fixed range 0 to 255 for both pairs regardless of the grid.
                If UCase(NSS.MKT(dsDev.Tables(0).Rows(Integer.Parse(currSelDev)).Item("driverType"), "")) = 22 Then 'KNX
                    Dim ObjTypeName As String = Griglia.ActiveSheet.Cells(rowLine, 3).Text.ToUpper
                    Select Case ObjTypeName
                        Case "KNXDIMMER"
                            sqlValori &= ",'0'"
                            sqlValori &= ",'255'"
                            sqlValori &= ",'0'"
                            sqlValori &= ",'255'"
                        Case Else
                            ' An empty cell is stored as 0. In columns 37 and 38 a decimal comma
                            ' is turned into a dot first, so "12,5" is stored as '12.5'.
                            sqlValori &= ",'" & SqlText(IIf(Griglia.ActiveSheet.Cells(rowLine, 35).Text = "", 0, Griglia.ActiveSheet.Cells(rowLine, 35).Text)) & "'"
                            sqlValori &= ",'" & SqlText(IIf(Griglia.ActiveSheet.Cells(rowLine, 36).Text = "", 0, Griglia.ActiveSheet.Cells(rowLine, 36).Text)) & "'"
                            sqlValori &= ",'" & SqlText(IIf(Replace(Griglia.ActiveSheet.Cells(rowLine, 37).Text, ",", ".") = "", 0, Replace(Griglia.ActiveSheet.Cells(rowLine, 37).Text, ",", "."))) & "'"
                            sqlValori &= ",'" & SqlText(IIf(Replace(Griglia.ActiveSheet.Cells(rowLine, 38).Text, ",", ".") = "", 0, Replace(Griglia.ActiveSheet.Cells(rowLine, 38).Text, ",", "."))) & "'"
                    End Select
                Else
                    sqlValori &= ",'" & SqlText(IIf(Griglia.ActiveSheet.Cells(rowLine, 35).Text = "", 0, Griglia.ActiveSheet.Cells(rowLine, 35).Text)) & "'"
                    sqlValori &= ",'" & SqlText(IIf(Griglia.ActiveSheet.Cells(rowLine, 36).Text = "", 0, Griglia.ActiveSheet.Cells(rowLine, 36).Text)) & "'"
                    sqlValori &= ",'" & SqlText(IIf(Replace(Griglia.ActiveSheet.Cells(rowLine, 37).Text, ",", ".") = "", 0, Replace(Griglia.ActiveSheet.Cells(rowLine, 37).Text, ",", "."))) & "'"
                    sqlValori &= ",'" & SqlText(IIf(Replace(Griglia.ActiveSheet.Cells(rowLine, 38).Text, ",", ".") = "", 0, Replace(Griglia.ActiveSheet.Cells(rowLine, 38).Text, ",", "."))) & "'"
                End If

                ' swapbytes and swapbits come from the check boxes in columns 39 and 40; only a
                ' value equal to True stores '1'.
                If Griglia.ActiveSheet.Cells(rowLine, 39).Value = True Then
                    sqlValori &= ",'1'"
                Else
                    sqlValori &= ",'0'"
                End If
                If Griglia.ActiveSheet.Cells(rowLine, 40).Value = True Then
                    sqlValori &= ",'1'"
                Else
                    sqlValori &= ",'0'"
                End If
                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 51).Text) & "'" 'Note Tag, richieste da IfSF 
                ' id_device repeats the ID used in the delete above, so the rebuilt rows replace
                ' exactly the rows that were deleted.
                sqlValori &= ",'" & SqlText(dsDev.Tables(0).Rows(currSelDev).Item("ID")) & "'"

                ' Column 52 holds a 1-based position in dsScript.Tables(0): a value of 3 selects
                ' row 2 and stores its idscript. An empty cell, a value of 0 or an empty script
                ' table stores -1.
                If Not IsNothing(Griglia.ActiveSheet.Cells(rowLine, 52).Value) And Griglia.ActiveSheet.Cells(rowLine, 52).Value > 0 And dsScript.Tables(0).Rows.Count > 0 Then
                    sqlValori &= ",'" & SqlText(dsScript.Tables(0).Rows(CInt(Griglia.ActiveSheet.Cells(rowLine, 52).Value - 1)).Item("idscript")) & "'" 'Script associato al tag
                Else
                    sqlValori &= ",'-1'"
                End If

                ' These five values fill ReadSource, TagAmbiente, MemoryType, TermNumber and ExNo,
                ' again keyed on the currDevId row; some branches append a bare 0 instead of a
                ' quoted '0'.
                Select Case UCase(NSS.MKT(dsDev.Tables(0).Rows(currDevId).Item("driverType"), ""))
                    Case 3 'PROCONOS
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 26).Value) & "'"
                        sqlValori &= ",''" 'Inserisco il campo TagAmbiente , che ha un default vuoto
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 29).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 30).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 31).Text) & "'"
                    Case 10 'DUEMMEGI
                        Select Case UCase(Griglia.ActiveSheet.Cells(rowLine, 3).Text)
                            Case "TERMO DUEMMEGI"
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 17).Text) & "'"
                                ' TagAmbiente joins columns 18 and 19 with "|", so "A" and "B"
                                ' become "A|B", and each side is escaped separately by SqlText.
                                sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 18).Text) & "|" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 19).Text) & "'"
                                sqlValori &= ", 0, 0, 0"

                            Case "DO", "AO"
                                sqlValori &= ",'0'"
                                Try
                                    ' TagAmbiente takes column 16 parsed as an integer, so "12"
                                    ' gives '12', while blank or non-numeric text falls to '0' in
                                    ' the Catch instead of failing the save.
                                    sqlValori &= ",'" & Integer.Parse(Griglia.ActiveSheet.Cells(rowLine, 16).Text) & "'"
                                Catch ex As Exception
                                    sqlValori &= ",'0'"
                                End Try
                                sqlValori &= ", 0, 0, 0"
                            Case Else

                                sqlValori &= ",'0','', 0, 0, 0"
                        End Select
                    Case 25, 26, 43
                        sqlValori &= ",'0','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 22).Text) & "',0,0,0"
                    Case 38
                        Dim txtMemoryType As String = "0"
                        ' The Try covers only the read of column 25, and an empty result becomes
                        ' "0" so MemoryType is never blank.
                        Try
                            txtMemoryType = Griglia.ActiveSheet.Cells(rowLine, 25).Text
                            If txtMemoryType = "" Then txtMemoryType = "0"
                        Catch ex As Exception
                        End Try
                        sqlValori &= ",'0','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 22).Text) & "','" & SqlText(txtMemoryType) & "',0,0"
                    Case 31
                        Dim ObjTypeName As String = ""
                        ' TagAmbiente comes from column 5, TermNumber from column 6 (or "0" when
                        ' it is blank), and ExNo from column 4.
                        If Griglia.ActiveSheet.Cells(rowLine, 6).Text.Trim = "" Then
                            ObjTypeName = "0"
                        Else
                            ObjTypeName = Griglia.ActiveSheet.Cells(rowLine, 6).Text
                        End If
                        sqlValori &= ",'0','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 5).Text) & "',0,'" & SqlText(ObjTypeName) & "','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 4).Text) & "'"
                    Case 33

                        sqlValori &= ",'0','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 22).Text) & "', 0, 0, 0"

                    Case 44

                        sqlValori &= ",'0','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 5).Text) & "', 0, 0, 0" 'campo cmdAddress

                    Case 45, 47, 48
                        ' TagAmbiente comes from column 5 and TermNumber from column 30, with
                        ' ReadSource, MemoryType and ExNo at zero.
                        sqlValori &= ",'0','" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 5).Text) & "', 0, '" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 30).Text) & "', 0" 'Lo stato in questo caso del pul è nel campo cmd

                    Case Else

                        sqlValori &= ",'0','0', 0, 0, 0" 'campo readSource Viene usato per altro

                End Select

                ' Only when TagHasExtraParams is set does this block add Param01 to Param10,
                ' always ten values so the count matches the longer column list; here driverType
                ' comes from the currSelDev row and is compared without UCase.
                Select Case NSS.MKT(dsDev.Tables(0).Rows(Integer.Parse(currSelDev)).Item("driverType"), "")
                    Case 42, 44, 45, 47, 48
                        If NSS.TagHasExtraParams Then
                        ' Param01 to Param08 come from columns 41 to 48, and Param09 and Param10
                        ' stay empty.
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 41).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 42).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 43).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 44).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 45).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 46).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 47).Text) & "'"
                        sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 48).Text) & "'"
                        sqlValori &= ",''"
                        sqlValori &= ",''"
                        End If
                    Case 36
                        If NSS.TagHasExtraParams Then
                            ' Only Param01 is filled, from column 41; the other nine stay empty.
                            sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 41).Text) & "'"
                            sqlValori &= ",'','','','','','','','',''"
                        End If
                    Case 25, 43, 26
                        If NSS.TagHasExtraParams Then
                            ' Reads the cell's Value rather than its Text, so the stored string is
                            ' Convert.ToString of that value, which is empty when the cell holds
                            ' nothing.
                            sqlValori &= ",'" & SqlText(Griglia.ActiveSheet.Cells(rowLine, 41).Value) & "'"
                            sqlValori &= ",'','','','','','','','',''"
                        End If
                    Case Else
                        If NSS.TagHasExtraParams Then
                            sqlValori &= ",'','','','','','','','','',''"
                        End If
                End Select

                ' Each row is sent as its own statement, and an error from any insert jumps to the
                ' Catch, which calls RollbackTransaction.
                Dim sqlInsert As String = sqlTestoQuery & sqlValori & ")"
                NSS.cu.execQuery(sqlInsert)
            Next
            ' Runs only after every row has been inserted and before CommitTransaction.
            NSS.Save_TagParamExtScript()
            NSS.cu.CommitTransaction()
            ' The modified flag is cleared only after a commit; an early Return or an exception
            ' leaves it as it was.
            DatiModificati = False
        Catch ex As Exception
            ' The message shown includes the exception text, and RollbackTransaction follows it.
            NSS.WaitError("Error saving data: " & ex.Message)
            NSS.cu.RollbackTransaction()
        End Try

    End Sub

    ''' <summary>
    ''' Turns any value into text and doubles each single quote so the text can sit between the
    ''' quotes of the SQL literals above. For example, l'acqua becomes l''acqua, and Nothing becomes
    ''' an empty string.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

End Class
