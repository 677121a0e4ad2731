' Checks the rows of the points grid against the driver type of one device row and fills in some
' of their values. ControllaCampi reads that device row from dsDev using the index in twptag. For
' each non-empty grid row it first checks the name, then fills default addresses and checks the
' address against the driver type, then runs a second set of driver-specific checks keyed on the
' point type. Last, it checks that the name is unique in the grid and is not a tag belonging to a
' different device. The first failing row stops the scan with a critical message naming its
' 1-based row number, and the method returns False.
Imports FarPoint.Win.Spread
Imports System.Data.Odbc
Imports System.Text
Imports System.Text.RegularExpressions
Imports FarPoint.Win.Spread.CellType

Partial Public Class Punti
    Inherits System.Windows.Forms.Form

#Region "Metodi"
    ''' <summary>
    ''' Returns True when every non-empty row of the active sheet passes, or when the sheet holds no
    ''' data. Cells are changed in place while checking: blank addresses get defaults, and driver 8
    ''' rows get a computed address in column 2. These writes stay even when a later row fails and
    ''' False is returned. twptag must parse as an integer row index into dsDev's first table.
    ''' </summary>
    Private Function ControllaCampi(ByVal twpidx As Integer, ByVal twptag As String) As Boolean

        Dim ds1 As New DataSet
        Dim ht As New Hashtable
        ' Each row of ds1's first table maps a tag id to its id_device. Hashtable.Add raises an
        ' ArgumentException for an id seen twice, and this happens before any grid row is checked.
        cu.readQuery("select id, id_device from tbl_tags", ds1)
        For Each row As DataRow In ds1.Tables(0).Rows
            ht.Add(row("id"), row("id_device"))
        Next

        ' GetLastNonEmptyRow returns -1 for a sheet with no data, so an empty grid skips every
        ' check and the method returns True.
        If Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data) >= 0 Then
            Dim num As Integer = 0
            Dim tipoDrv As String

            ' The upper bound is evaluated once when the loop starts. Rows are visited top to
            ' bottom, and the first failure ends the whole method.
            For xx As Integer = num To Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                ' Blank rows between filled ones are skipped, but they still count in the 1-based
                ' row number shown in messages.
                If IsEmptyLine(xx) Then Continue For

                ' Column 0 holds the point name. It is required, may not contain an apostrophe and
                ' must pass IsAlphaNumeric, checked in that order. Column 1 must also be filled.
                If Griglia.ActiveSheet.Cells(xx, 0).Text = "" Then
                    MsgBox(dd("ID_MSGPTI0004", "" & (xx + 1)), MsgBoxStyle.Critical)
                    Return False
                End If

                'NOME PUNTO

                Dim ns As String = Griglia.ActiveSheet.Cells(xx, 0).Text
                If ns.IndexOf("'") >= 0 Then
                    MsgBox(dd("ID_MSGPTI0005", xx + 1), MsgBoxStyle.Critical)
                    Return False
                End If

                If Not IsAlphaNumeric(ns) Then
                    MsgBox(dd("ID_MSGPTI0006", xx + 1), MsgBoxStyle.Critical)
                    Return False
                End If

                If Griglia.ActiveSheet.Cells(xx, 0).Text = "" Then
                    MsgBox(dd("ID_MSGPTI0007", xx + 1), MsgBoxStyle.Critical)
                    Return False
                End If

                'COMPLETA SE AMBIGUUS DRIVER
                If Griglia.ActiveSheet.Cells(xx, 1).Text = "" Then
                    MsgBox(dd("ID_MSGPTI0008", xx + 1), MsgBoxStyle.Critical)
                    Return False
                End If

                'RIMOSSO CONTROLLO SU NOMEPUNTO
                'CONTROLLA TIPO PUNTO
                tipoDrv = UCase(NullToString(dsDev.Tables(0).Rows(Integer.Parse(twptag))("driverType"), ""))
                ' tipoDrv is a string but these cases are integers, so each comparison converts it
                ' to a number and "34" matches Case 34. A driverType that is not numeric raises a
                ' cast error here instead of reaching Case Else. This first pass only fills blank
                ' defaults or requires an address; the type-specific checks come in the second
                ' Select.
                Select Case tipoDrv
                    ' Drivers 34, 42, 44, 45 and 47 only default a blank address in column 2 to
                    ' "1". Driver 35 also defaults a blank column 21 to "1".
                    Case 34
                        If Griglia.ActiveSheet.Cells(xx, 2).Text = "" Then
                            Griglia.ActiveSheet.Cells(xx, 2).Text = "1"
                        End If
                    Case 35
                        If Griglia.ActiveSheet.Cells(xx, 2).Text = "" Then
                            Griglia.ActiveSheet.Cells(xx, 2).Text = "1"
                        End If
                        If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                            Griglia.ActiveSheet.Cells(xx, 21).Text = "1"
                        End If

                    ' For driver 36, a SENSOR point must have column 21 filled and gets "0" in a
                    ' blank column 41. Every other point type just gets "1" in a blank column 21.
                    ' Column 3 is read here before the point type's own required check below, so a
                    ' blank type takes the Else path.
                    Case 36
                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "SENSOR" Then
                            If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0139", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            If Griglia.ActiveSheet.Cells(xx, 41).Text = "" Then
                                Griglia.ActiveSheet.Cells(xx, 41).Text = "0"
                            End If
                        Else
                            If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                                Griglia.ActiveSheet.Cells(xx, 21).Text = "1"
                            End If
                        End If

                    Case 42, 44, 45, 47
                        If Griglia.ActiveSheet.Cells(xx, 2).Text = "" Then
                            Griglia.ActiveSheet.Cells(xx, 2).Text = "1"
                        End If

                    ' Driver 8 needs no address here because the second Select computes column 2
                    ' from other columns for it.
                    Case 8
                        '8 BTICINO VEDI SOTTO PIU AVANTI

                    Case Else
                        'CONTROLLA INDIRIZZO
                        If Not (tipoDrv = "22") And Not (tipoDrv = 41) AndAlso Griglia.ActiveSheet.Cells(xx, 3).Text <> "TAG SERVIZIO" AndAlso Griglia.ActiveSheet.Cells(xx, 2).Text = "" Then
                            ' Any other driver needs an address in column 2 unless the driver is
                            ' 22 or 41 or the point is a TAG SERVIZIO. 22 is compared as text and
                            ' 41 as a number, and both accept the plain digits.
                            MsgBox(dd("ID_MSGPTI0009", xx + 1), MsgBoxStyle.Critical)
                            Return False

                        End If
                End Select



                'CONTROLLA TIPO PUNTO
                If Griglia.ActiveSheet.Cells(xx, 3).Text = "" Then
                    ' Column 3 holds the point type, and it is required for every row before the
                    ' driver-specific checks below.
                    MsgBox(dd("ID_MSGPTI0010", xx + 1), MsgBoxStyle.Critical)
                    Return False
                End If

                ' This second pass over the same driver type compares it as a string, so only the
                ' exact upper-cased text matches each case. Any value not listed falls to Case
                ' Else, which requires column 21 for most point types.
                Select Case UCase(NullToString(dsDev.Tables(0).Rows(Integer.Parse(twptag))("driverType"), ""))
                    Case "3"
                        ' For driver 3, the value in column 26 decides which columns are required.
                        ' 0 needs column 27 to hold a value, 1 needs columns 28 through 31 filled,
                        ' and any other value adds no requirement.
                        Select Case Griglia.ActiveSheet.Cells(xx, 26).Value

                            Case 0
                                If IsNothing(Griglia.ActiveSheet.Cells(xx, 27).Value) Then
                                    MsgBox(dd("ID_MSGPTI0011", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                            Case 1
                                If Griglia.ActiveSheet.Cells(xx, 28).Text = "" Then
                                    MsgBox(dd("ID_MSGPTI0012", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                If Griglia.ActiveSheet.Cells(xx, 29).Text = "" Then
                                    MsgBox(dd("ID_MSGPTI0013", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                If Griglia.ActiveSheet.Cells(xx, 30).Text = "" Then
                                    MsgBox(dd("ID_MSGPTI0014", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                If Griglia.ActiveSheet.Cells(xx, 31).Text = "" Then
                                    MsgBox(dd("ID_MSGPTI0015", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                        End Select

                    Case "8"
                        ' For driver 8, the point type in column 3 decides how the address in
                        ' column 2 is built from other columns. Every branch that succeeds
                        ' overwrites column 2, including Case Else.
                        Select Case Griglia.ActiveSheet.Cells(xx, 3).Text
                            Case "BTSCENARI"
                                Dim bs1 As Integer
                                Dim bs2 As Integer
                                Dim bs3 As Integer
                                ' CInt of an empty cell's Nothing value gives 0, so blank columns
                                ' count as zero in the range checks below.
                                bs1 = CInt(Griglia.ActiveSheet.Cells(xx, 10).Value)
                                bs2 = CInt(Griglia.ActiveSheet.Cells(xx, 11).Value)
                                ' The scenario value is ten times column 10 plus column 11 and
                                ' must fall in 1..16. For example, 1 and 5 give 15, while 1 and 7
                                ' give 17 and are rejected. Column 28 must then be 1..99 before
                                ' the value is written to column 2.
                                bs3 = 10 * bs1 + bs2

                                If bs3 <= 0 Or bs3 > 16 Then
                                    MsgBox(dd("ID_MSGPTI0016", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False

                                Else
                                    Dim bs4 As Integer
                                    bs4 = CInt(Griglia.ActiveSheet.Cells(xx, 28).Value)
                                    If bs4 < 1 Or bs4 > 99 Then
                                        MsgBox(dd("ID_MSGPTI0017", "" & (xx + 1), vbLf, Griglia.ActiveSheet.Cells(xx, 3).Text), MsgBoxStyle.Critical)
                                        Return False
                                    End If
                                End If

                                Griglia.ActiveSheet.Cells(xx, 2).Text = bs3
                            Case "BTLUCI", "BTLUCID", "BTAUTO"
                                Dim gnn As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 10).Value)
                                Dim gnn1 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 11).Value)
                                Dim out1 As Integer
                                ' BTAUTO points also need both column 10 and column 11 nonzero;
                                ' BTLUCI and BTLUCID accept zeros.
                                If Griglia.ActiveSheet.Cells(xx, 3).Text = "BTAUTO" Then
                                    If gnn = 0 Then
                                        MsgBox(dd("ID_MSGPTI0018", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                        Return False
                                    End If

                                    If gnn1 = 0 Then
                                        MsgBox(dd("ID_MSGPTI0019", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                        Return False
                                    End If
                                End If

                                ' Two single digits are packed as tens and units, so 3 and 4 give
                                ' 34. Once either exceeds 9, column 10 is followed by column 11
                                ' padded to two digits, so 12 and 3 give 1203, and 3 and 12 give
                                ' 312.
                                If gnn > 9 Or gnn1 > 9 Then
                                    out1 = CInt(CStr(gnn) & String.Format("{0:00}", gnn1))
                                Else
                                    out1 = 10 * gnn + gnn1
                                End If
                                Griglia.ActiveSheet.Cells(xx, 2).Text = out1

                            Case "BTLUCIGR", "BTLUCIAMB", "BTAUTOGR", "BTAUTOAMB", "BTAMBIENTI"
                                ' ld1 is fixed at 0, so the address is simply column 11, which
                                ' must be nonzero; for example, 5 gives 5.
                                Dim ld1 As Integer = 0
                                Dim ld2 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 11).Value)
                                Dim ld3 As Integer
                                If ld2 = 0 Then
                                    MsgBox(dd("ID_MSGPTI0020", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                ld3 = 10 * ld1 + ld2
                                Griglia.ActiveSheet.Cells(xx, 2).Text = ld3
                            Case "BTPOWER PUNTI"
                                Dim ld1 As Integer = 0
                                Dim ld2 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 11).Value)
                                Dim ld3 As Integer

                                ' BTPOWER PUNTI accepts only 1..8 from column 11 and writes it
                                ' unchanged as the address.
                                If ld2 < 1 Or ld2 > 8 Then
                                    MsgBox(dd("ID_MSGPTI0021", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False
                                Else
                                    ld3 = 10 * ld1 + ld2
                                    Griglia.ActiveSheet.Cells(xx, 2).Text = ld3
                                End If

                            Case "BTPOWER CORRENTE", "BTPOWER ENERGIA", "BTPOWER POTENZA", "BTPOWER TENSIONE"
                                ' The measurement types copy column 11 into the address with no
                                ' range check.
                                Griglia.ActiveSheet.Cells(xx, 2).Text = Griglia.ActiveSheet.Cells(xx, 11).Value
                            Case "BTAMPLI"
                                ' BTAMPLI packs column 14 as tens and column 15 as units, and both
                                ' must be nonzero; for example, 2 and 3 give 23.
                                Dim ga1 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 14).Value)
                                Dim ga2 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 15).Value)
                                Dim ga0 As Integer
                                If ga1 = 0 Then
                                    MsgBox(dd("ID_MSGPTI0022", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                If ga2 = 0 Then
                                    MsgBox(dd("ID_MSGPTI0023", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                ga0 = 10 * ga1 + ga2
                                Griglia.ActiveSheet.Cells(xx, 2).Text = ga0
                            Case "BTTERMZONA"
                                ' BTTERMZONA packs column 12 as tens and column 13 as units. Only
                                ' column 13 must be nonzero, so 0 and 4 give 4, and 2 and 4 give
                                ' 24.
                                Dim ga1 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 12).Value)
                                Dim ga2 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 13).Value)
                                Dim ga0 As Integer
                                If ga2 = 0 Then
                                    MsgBox(dd("ID_MSGPTI0024", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                ga0 = 10 * ga1 + ga2
                                Griglia.ActiveSheet.Cells(xx, 2).Text = ga0

                            Case "BTSORGENTI"
                                Dim gs1 As Integer = 0
                                Dim gs2 As Integer = CInt(Griglia.ActiveSheet.Cells(xx, 11).Value)
                                Dim gs3 As Integer
                                If gs2 = 0 Then
                                    MsgBox(dd("ID_MSGPTI0025", "" & (xx + 1), Griglia.ActiveSheet.Cells(xx, 3).Text, vbLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                                gs3 = 10 * gs1 + gs2
                                Griglia.ActiveSheet.Cells(xx, 2).Text = gs3
                                ' Column 2 has already been written at this point, so a row
                                ' rejected for a missing column 28 still keeps its new address.
                                If Griglia.ActiveSheet.Cells(xx, 28).Value Is Nothing Then
                                    MsgBox(dd("ID_MSGPTI0026", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If

                            Case Else
                                ' Other driver-8 point types get address 0 whatever was typed.
                                Griglia.ActiveSheet.Cells(xx, 2).Text = 0
                        End Select


                    Case "7", "9", "11", "13", "14", "15"
                        ' Drivers 7, 9, 11, 13, 14 and 15 only require column 21, and only for DO
                        ' points.
                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "DO" Then
                            If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0027", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                        End If

                    Case "46"
                        ' For driver 46, DI and DO addresses go through
                        ' ControllaIndirizzoDuemmegi. Every other type needs an address that
                        ' Integer.Parse accepts: "12" passes, while "", "1.2" or a value beyond
                        ' Int32 throws. Both failures show the same message.
                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "DI" Or Griglia.ActiveSheet.Cells(xx, 3).Text = "DO" Then
                            If Not ControllaIndirizzoDuemmegi(Griglia.ActiveSheet.Cells(xx, 2).Text) Then
                                MsgBox(dd("ID_MSGPTI0036", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If

                        Else
                            Dim ia As Integer = 0
                            Try
                                ia = Integer.Parse(Griglia.ActiveSheet.Cells(xx, 2).Text)
                            Catch ex As Exception
                                MsgBox(dd("ID_MSGPTI0036", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End Try
                        End If

                    Case "10"
                        ' Driver 10 thermostat points need column 17, plus columns 18 and 19 in
                        ' the form digits, dot, one or two digits, with the part after the dot at
                        ' most 15. "4.7" and "4.15" pass, "4.16" fails the range, and "4.123" or
                        ' "4" fail the pattern.
                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "TERMO DUEMMEGI" Then
                            If Griglia.ActiveSheet.Cells(xx, 17).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0028", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            If Griglia.ActiveSheet.Cells(xx, 18).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0029", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            Dim rex18 As New System.Text.RegularExpressions.Regex("^(\d+)\.(\d{1,2})$")
                            Dim mtch18 As Match = rex18.Match(Griglia.ActiveSheet.Cells(xx, 18).Text)
                            If Not mtch18.Success Then
                                MsgBox(dd("ID_MSGPTI0030", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            Else
                                ' Group 2 is the text after the dot, and comparing it with
                                ' integers converts it to a number, so "07" counts as 7.
                                If mtch18.Groups(2).Value < 0 Or mtch18.Groups(2).Value > 15 Then
                                    MsgBox(dd("ID_MSGPTI0031", xx + 1, vbCrLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                            End If
                            If Griglia.ActiveSheet.Cells(xx, 19).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0032", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            Dim rex19 As New System.Text.RegularExpressions.Regex("^(\d+)\.(\d{1,2})$")
                            Dim mtch19 As Match = rex19.Match(Griglia.ActiveSheet.Cells(xx, 19).Text)
                            If Not mtch19.Success Then
                                MsgBox(dd("ID_MSGPTI0033", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            Else
                                If mtch19.Groups(2).Value < 0 Or mtch19.Groups(2).Value > 15 Then
                                    MsgBox(dd("ID_MSGPTI0034", xx + 1, vbCrLf), MsgBoxStyle.Critical)
                                    Return False
                                End If
                            End If
                        End If

                        ' For driver 10, every point except TAG SERVIZIO then needs column 21 and
                        ' the same address rule as driver 46; thermostat points are included.
                        If Griglia.ActiveSheet.Cells(xx, 3).Text <> "TAG SERVIZIO" Then
                            If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0035", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            If Griglia.ActiveSheet.Cells(xx, 3).Text = "DI" Or Griglia.ActiveSheet.Cells(xx, 3).Text = "DO" Then
                                If Not ControllaIndirizzoDuemmegi(Griglia.ActiveSheet.Cells(xx, 2).Text) Then
                                    MsgBox(dd("ID_MSGPTI0036", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                            Else
                                Dim ia As Integer = 0
                                Try
                                    ia = Integer.Parse(Griglia.ActiveSheet.Cells(xx, 2).Text)
                                Catch ex As Exception
                                    MsgBox(dd("ID_MSGPTI0036", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End Try
                            End If
                        End If

                    Case "20", "21"
                        ' Drivers 20 and 21 need column 21 for every point type.
                        If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                            MsgBox(dd("ID_MSGPTI0112", xx + 1), MsgBoxStyle.Critical)
                            Return False
                        End If

                    ' These drivers need nothing more here. Drivers 44, 45 and 47 already got a
                    ' default address, and 22 and 41 were exempted from the address check in the
                    ' first pass.
                    Case "22", "23", "24", "27", "32", "45", "47", "41", "48", "44"

                    Case "31"
                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "HELVAR GROUP" Then
                            If Griglia.ActiveSheet.Cells(xx, 5).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0112", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            Dim patIp As String = ""
                            patIp = "^([1-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])(\.([0-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])){3}$"
                            Dim rexIp As New System.Text.RegularExpressions.Regex(patIp)
                            Dim mtchIp As Match = rexIp.Match(Griglia.ActiveSheet.Cells(xx, 5).Text)
                            If Not mtchIp.Success Then
                                MsgBox(dd("ID_MSGPTI0113", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            If Griglia.ActiveSheet.Cells(xx, 2).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0009", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            Dim patGruppo As String = ""
                            patGruppo = "^\d{1,3}$"
                            Dim rexGruppo As New System.Text.RegularExpressions.Regex(patGruppo)
                            Dim mtchGruppo As Match = rexGruppo.Match(Griglia.ActiveSheet.Cells(xx, 2).Text)
                            If Not mtchGruppo.Success Then
                                MsgBox(dd("ID_MSGPTI0114", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                        End If
                        ' AO points on driver 31 carry an IPv4 address in column 2 itself, checked
                        ' with the same pattern as column 5 above.
                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "AO" Then
                            If Griglia.ActiveSheet.Cells(xx, 2).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0009", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            Dim patAo As String = ""
                            patAo = "^([1-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])(\.([0-9]|[1-9][0-9]|1[0-9][0-9]|2[0-4][0-9]|25[0-5])){3}$"
                            Dim rexAo As New System.Text.RegularExpressions.Regex(patAo)
                            Dim mtchAo As Match = rexAo.Match(Griglia.ActiveSheet.Cells(xx, 2).Text)
                            If Not mtchAo.Success Then
                                MsgBox(dd("ID_MSGPTI0113", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                        End If

                    Case Else
                        ' Any other driver needs column 21 unless the point is a TAG SERVIZIO or
                        ' TZONA.
                        If Not (Griglia.ActiveSheet.Cells(xx, 3).Text = "TAG SERVIZIO" Or Griglia.ActiveSheet.Cells(xx, 3).Text = "TZONA") Then
                            If Griglia.ActiveSheet.Cells(xx, 21).Text = "" Then
                                MsgBox(dd("ID_MSGPTI0035", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                        End If

                        If Griglia.ActiveSheet.Cells(xx, 3).Text = "AI" Or Griglia.ActiveSheet.Cells(xx, 3).Text = "AO" Then
                            ' For AI and AO points, column 36 must be at least column 35: 0 and
                            ' 100 pass, 100 and 0 fail. Columns 37 and 38 are checked the same
                            ' way, but only when either is nonzero, so leaving both at 0 skips
                            ' that check.
                            If (Griglia.ActiveSheet.Cells(xx, 36).Value - Griglia.ActiveSheet.Cells(xx, 35).Value) < 0 Then
                                MsgBox(dd("ID_MSGPTI0037", xx + 1), MsgBoxStyle.Critical)
                                Return False
                            End If
                            If (Griglia.ActiveSheet.Cells(xx, 38).Value <> 0 Or Griglia.ActiveSheet.Cells(xx, 37).Value <> 0) Then
                                If (Griglia.ActiveSheet.Cells(xx, 38).Value - Griglia.ActiveSheet.Cells(xx, 37).Value) < 0 Then
                                    MsgBox(dd("ID_MSGPTI0037", xx + 1), MsgBoxStyle.Critical)
                                    Return False
                                End If
                            End If
                        End If
                End Select

                ' The name is compared with every later row up to the last data row, so a
                ' duplicate is reported at its first occurrence. Blank rows in between cannot
                ' match, since this row's name is already known to be filled.
                For yy As Integer = xx + 1 To Griglia.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                    If Griglia.ActiveSheet.Cells(xx, 0).Text = Griglia.ActiveSheet.Cells(yy, 0).Text Then
                        MsgBox(dd("ID_MSGPTI0038", xx + 1), MsgBoxStyle.Critical)
                        Return False
                    End If
                Next yy
                ' The name is looked up among existing tag ids. If a tag with this name exists,
                ' its id_device must equal this device's ID, so a name used by another device is
                ' rejected and one already belonging to this device passes. ContainsKey is given
                ' the string name, so it only finds keys that are strings equal to it.
                Dim nm, id As String
                nm = Griglia.ActiveSheet.Cells(xx, 0).Text
                id = CStr(dsDev.Tables(0).Rows(CInt(twptag))("ID"))
                If ht.ContainsKey(nm) Then
                    If ht(nm) <> id Then
                        MsgBox(dd("ID_MSGPTI0039", xx + 1), MsgBoxStyle.Critical)
                        Return False
                    End If
                End If

            Next xx

        End If

        ' Reached only when no row failed any check.
        Return True

    End Function
#End Region

End Class
