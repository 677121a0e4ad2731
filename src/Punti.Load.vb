Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.OleDb

Imports OmniconDBE
Partial Public Class Punti
    Inherits System.Windows.Forms.Form

    ' Revisione 2009 

    Private Sub BTActivateColumnChoice(ByVal riga As Integer, ByVal ColumnGroup As String, ByVal Address As String)

        Dim ii As Integer
        Dim nodente As Integer = 0
        Dim nodemod As Integer = 0
        ' fattore is the multiplier used at the end to rebuild the combined address in column 2.
        ' It stays 10 unless the address has three or four characters.
        Dim fattore As Integer = 10

        ' With a missing or non-numeric address, nodemod and nodente stay 0. The unlocked columns
        ' then get 0, and column 2 shows 0, or the raw text for BTENER.
        If Not (Address Is Nothing) And IsNumeric(Address) Then

            ' Four characters split into two two-digit halves. For example, "1205" gives module 12
            ' and inside 5, and column 2 is rebuilt as 100*12+5 = 1205.
            If Address.Length = 4 Then
                nodemod = Integer.Parse(Address.Substring(0, 2))
                nodente = Integer.Parse(Address.Substring(2, 2))
                fattore = 100
            ElseIf Address.Length = 3 Then

                ' Three digits split on the hundreds. For example, "305" gives module 3 and inside
                ' 5, and column 2 is rebuilt as 100*3+5 = 305.
                nodemod = Integer.Parse(Address) \ 100
                nodente = Integer.Parse(Address) Mod 100
                fattore = 100
            Else
                ' Any other length splits off the last digit. For example, "47" gives module 4 and
                ' inside 7, rebuilt as 10*4+7 = 47, and "12345" gives 1234 and 5.
                nodemod = Integer.Parse(Address) \ 10
                nodente = Integer.Parse(Address) Mod 10

            End If
        End If

        ' disattivazione di tutte le celle
        Dim vetcol() As Integer = New Integer() {10, 11, 12, 13, 14, 15}
        ' All six node columns are first locked, greyed and emptied. This way, only the columns
        ' the group below unlocks stay editable, and switching group leaves no old value in the
        ' others. A group not listed below leaves all six locked.
        For Each ii In vetcol
            With Griglia
                .ActiveSheet.Cells(riga, ii).Locked = True
                .ActiveSheet.Cells(riga, ii).BackColor = Me.ColorDisabled 'StdColorNoFocus
                .ActiveSheet.Cells(riga, ii).ResetValue()
            End With
        Next

        ' The group is matched case-insensitively here.
        Select Case UCase(ColumnGroup)
            Case "BTLUCI", "BTSCENARI"
                Dim vet1() As Integer = New Integer() {10, 11}
                For Each ii In vet1
                    With Griglia
                        .ActiveSheet.Cells(riga, ii).Locked = False
                        .ActiveSheet.Cells(riga, ii).BackColor = Me.ColorEnabled 'StdColorNoFocus

                    End With
                Next

                If Not (Address Is Nothing) And IsNumeric(Address) Then
                    If Address.Length = 4 Then
                        nodemod = Integer.Parse(Address.Substring(0, 2))
                        nodente = Integer.Parse(Address.Substring(2, 2))
                    End If
                End If

                Griglia.ActiveSheet.Cells(riga, 10).Value = nodemod
                Griglia.ActiveSheet.Cells(riga, 11).Value = nodente


            Case "BTLUCIGR"

                Dim vet1() As Integer = New Integer() {11}
                For Each ii In vet1
                    With Griglia
                        .ActiveSheet.Cells(riga, ii).Locked = False
                        .ActiveSheet.Cells(riga, ii).BackColor = Me.ColorEnabled 'StdColorNoFocus
                    End With
                Next


                ' For this group only the inside part is shown, in column 11, and the module part
                ' is dropped.
                Griglia.ActiveSheet.Cells(riga, 11).Value = nodente

            Case "BTENER"

                Dim vet1() As Integer = New Integer() {11}
                For Each ii In vet1
                    With Griglia
                        .ActiveSheet.Cells(riga, ii).Locked = False
                        .ActiveSheet.Cells(riga, ii).BackColor = Me.ColorEnabled 'StdColorNoFocus
                    End With
                Next


                ' BTENER puts the address text into column 11 as typed, without splitting it.
                Griglia.ActiveSheet.Cells(riga, 11).Value = Address

            Case "TERMO"
                Dim vet1() As Integer = New Integer() {12, 13}
                For Each ii In vet1
                    With Griglia
                        .ActiveSheet.Cells(riga, ii).Locked = False
                        .ActiveSheet.Cells(riga, ii).BackColor = Me.ColorEnabled 'StdColorNoFocus
                    End With
                Next

                Griglia.ActiveSheet.Cells(riga, 12).Value = nodemod
                Griglia.ActiveSheet.Cells(riga, 13).Value = nodente

            Case "AMP"
                Dim vet1() As Integer = New Integer() {14, 15}
                For Each ii In vet1
                    With Griglia
                        .ActiveSheet.Cells(riga, ii).Locked = False
                        .ActiveSheet.Cells(riga, ii).BackColor = Me.ColorEnabled 'StdColorNoFocus
                    End With
                Next

                Griglia.ActiveSheet.Cells(riga, 14).Value = nodemod
                Griglia.ActiveSheet.Cells(riga, 15).Value = nodente

        End Select

        ' This test is case-sensitive, unlike the Select above. Only the exact text "BTENER"
        ' copies the raw address into column 2, and every other group writes the rebuilt number.
        If ColumnGroup = "BTENER" Then
            Griglia.ActiveSheet.Cells(riga, 2).Text = Address
        Else
            Griglia.ActiveSheet.Cells(riga, 2).Text = (fattore * nodemod + nodente)
        End If

    End Sub

    Private Sub Punti_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' When the MDI parent is closing, the form closes without asking. Otherwise, if there are
        ' unsaved changes, answering No cancels the close and Yes lets it go on without saving.
        If e.CloseReason <> CloseReason.MdiFormClosing Then
            If DatiModificati Then
                If MsgBox(ML("ID_MSGPTI0044"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Moduloapplicazione) = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

#Region "Parties"

#End Region

    Private Sub Punti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each label array is paired by position with its _v value array.
        ' TrovaIndiceFunzioneTechnoBus searches the value array and returns the matching position,
        ' which is then used as the combo index. Position 0 holds the value for no associated
        ' function.
        StringaComboAI(0) = ML("")
        StringaComboAI(1) = ML("")
        StringaComboAI(2) = ML("")
        StringaComboAI_v(0) = 0 ' Nessuna funzione associata 
        StringaComboAI_v(1) = 10
        StringaComboAI_v(2) = 11

        StringaComboDigitali(0) = ML("")
        StringaComboDigitali(1) = ML("")

        StringaComboDigitaliWDB(0) = ML("")
        StringaComboDigitaliWDB(1) = ML("")

        StringaComboDigitali_v(0) = "0" ' Nessuna funzione associata 
        StringaComboDigitali_v(1) = "1"

        StringaComboAnalogici(0) = ML("")
        StringaComboAnalogici(1) = ML("")
        StringaComboAnalogici(2) = ML("")
        StringaComboAnalogici(3) = ML("")
        StringaComboAnalogici(4) = ML("")
        StringaComboAnalogici(5) = ML("")
        StringaComboAnalogici(6) = ML("")
        StringaComboAnalogici(7) = ML("")

        StringaComboAnalogici_v(0) = "0"  ' Nessuna funzione associata 
        StringaComboAnalogici_v(1) = "1"
        StringaComboAnalogici_v(2) = "2"
        StringaComboAnalogici_v(3) = "3"
        ' The analog values skip 4 and 8, so from position 4 on, position and value differ. For
        ' example, value 5 sits at position 4 and value 9 at position 7.
        StringaComboAnalogici_v(4) = "5"
        StringaComboAnalogici_v(5) = "6"
        StringaComboAnalogici_v(6) = "7"
        StringaComboAnalogici_v(7) = "9"

        ' Carica la lista dei dispositivi presenti 
        Dim sqlr As String

        ' Only devices whose driver type belongs to family 1 are listed, ordered by id. Because
        ' the WHERE tests tbl_driverdesc, a device without a matching driver description row is
        ' dropped despite the left join.
        sqlr = "select tbl_devices.*, tbl_driverdesc.drivertype from tbl_devices left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id  where tbl_driverdesc.drivertype in (select drivertype from Tbl_DriverType where DriverFamily = 1) order by tbl_devices.id"

        cu.readQuery((sqlr), dsDev)

        If dsDev.Tables(0).Rows.Count > 0 Then
            Dim i As Integer
            ' BeginUpdate and EndUpdate hold repainting until every device node has been added.
            TreeView1.BeginUpdate()
            For i = 0 To dsDev.Tables(0).Rows.Count - 1
                Dim nd As New TreeNode(dsDev.Tables(0).Rows(i)("ID") & " - " & dsDev.Tables(0).Rows(i)("Description"))
                ' The Tag holds the row position in dsDev.Tables(0), not the device id. LoadTags
                ' parses it back to read that row, so the tree nodes and the dataset rows must
                ' stay in the same order.
                nd.Tag = i.ToString
                ' inserimento del dispositivo in ordine crescente nell'albero 
                TreeView1.Nodes.Insert(i, nd)
            Next i
            TreeView1.EndUpdate()
        Else
            ' With no devices, the save button and buttons 2 and 3 are disabled, and only button 5
            ' stays enabled.
            StatoBarra("TABELLAVUOTA")
        End If

        Try
            TreeView1.TabIndex = 0
        Catch ex As Exception

        End Try


        Griglia.ActiveSheet.Columns(0).Label = ML("ID_MSGPTI0047") ' "ID"
        Griglia.ActiveSheet.Columns(1).Label = ML("ID_MSGPTI0048") 'Num. simile

        Griglia.ActiveSheet.Columns(2).Label = ML("ID_MSGPTI0049")
        Griglia.ActiveSheet.Columns(3).Label = ML("ID_MSGPTI0050") ' Classe 
        Griglia.ActiveSheet.Columns(10).Label = ML("ID_MSGPTI0051") ' Luci nodo modulo 
        Griglia.ActiveSheet.Columns(11).Label = ML("ID_MSGPTI0052") ' Luci nodo dentro 
        Griglia.ActiveSheet.Columns(12).Label = ML("ID_MSGPTI0053") ' Termo nodo modulo 
        Griglia.ActiveSheet.Columns(13).Label = ML("ID_MSGPTI0054") ' Termo nodo interno 
        Griglia.ActiveSheet.Columns(14).Label = ML("ID_MSGPTI0055") ' Ampli nodo modulo 
        Griglia.ActiveSheet.Columns(15).Label = ML("ID_MSGPTI0056") ' Ampli nodo interno 

        Griglia.ActiveSheet.Columns(16).Label = ML("ID_MSGPTI0057") ' IDCentralino
        Griglia.ActiveSheet.Columns(17).Label = ML("ID_MSGPTI0058") ' Term PBC 
        Griglia.ActiveSheet.Columns(18).Label = ML("ID_MSGPTI0059") ' Num User 
        Griglia.ActiveSheet.Columns(19).Label = ML("ID_MSGPTI0060") ' Num Zona 
        Griglia.ActiveSheet.Columns(20).Label = ML("ID_MSGPTI0061") ' Dimmer
        Griglia.ActiveSheet.Columns(21).Label = ML("ID_MSGPTI0062") ' Cronotermostato 

        Griglia.ActiveSheet.Columns(26).Label = ML("ID_MSGPTI0063") ' Luci relè
        Griglia.ActiveSheet.Columns(27).Label = ML("ID_MSGPTI0064") ' Funzione  
        Griglia.ActiveSheet.Columns(28).Label = ML("ID_MSGPTI0065") ' Coppie luci 
        Griglia.ActiveSheet.Columns(29).Label = ML("ID_MSGPTI0066") ' BT ENER  
        Griglia.ActiveSheet.Columns(30).Label = ML("ID_MSGPTI0067") ' Num amper   
        Griglia.ActiveSheet.Columns(31).Label = ML("ID_MSGPTI0068") ' Tapparelle 


        Griglia.ActiveSheet.Columns(35).Label = ML("ID_MSGPTI0069") ' Sonda 1 
        Griglia.ActiveSheet.Columns(36).Label = ML("ID_MSGPTI0070") ' Sonda 2 
        Griglia.ActiveSheet.Columns(37).Label = ML("ID_MSGPTI0071") ' Sonda 3 
        Griglia.ActiveSheet.Columns(38).Label = ML("ID_MSGPTI0072") ' Sonda 4
        Griglia.ActiveSheet.Columns(39).Label = ML("ID_MSGPTI0073") ' Sonda 5 
        Griglia.ActiveSheet.Columns(40).Label = ML("ID_MSGPTI0074") ' Sonda 6 

        Griglia.ActiveSheet.Columns(51).Label = ML("ID_MSGPTI0075")
        Griglia.ActiveSheet.Columns(52).Label = ML("ID_MSGPTI0076") ' Macchina al punto 

        ' Label per la visualizzazione non utili in modifica '
        Griglia.ActiveSheet.Columns(32).Label = ML("ID_MSGPTI0109")
        Griglia.ActiveSheet.Columns(5).Label = ML("ID_MSGPTI0110")
        Griglia.ActiveSheet.Columns(4).Label = ML("ID_MSGPTI0111")

        Griglia.ActiveSheet.Columns(6).Label = ML("ID_MSGPTI0115")

        Griglia.ActiveSheet.Columns(33).Label = ML("ID_MSGPTI0116")
        Griglia.ActiveSheet.Columns(34).Label = ML("ID_MSGPTI0117")

        Griglia.ActiveSheet.Columns(7).Label = ML("ID_MSGPTI0131")
        Griglia.ActiveSheet.Columns(8).Label = ML("ID_MSGPTI0132")

        'Porta non in uso come DB Station
        Griglia.ActiveSheet.Columns(41).Label = "Param01"
        ' These fixed labels are defaults. LoadTags relabels columns 41 to 48 for the drivers that
        ' use them.
        Griglia.ActiveSheet.Columns(42).Label = "Param02"
        Griglia.ActiveSheet.Columns(43).Label = "Param03"
        Griglia.ActiveSheet.Columns(44).Label = "Param04"
        Griglia.ActiveSheet.Columns(45).Label = "Param05"
        Griglia.ActiveSheet.Columns(46).Label = "Param06"
        Griglia.ActiveSheet.Columns(47).Label = "Param07"
        Griglia.ActiveSheet.Columns(48).Label = "Param08"
        Griglia.ActiveSheet.Columns(49).Label = "Param09"
        Griglia.ActiveSheet.Columns(50).Label = "Param10"

        Me.ToolBarButton41.ToolTipText = ML("ID_MSGPTI0078") 'CARICA DAL FILE INT I PUNTI DI UNA VARIABILE 
        Me.ToolBarButton42.ToolTipText = ML("ID_MSGPTI0079") 'Inserimento rapido

        Me.ToolBarButton2.ToolTipText = ML("ID_MSGPTI0083") 'SALVA
        Me.ToolBarButton3.ToolTipText = ML("ID_MSGPTI0085") 'AGGIORNAMENTO FIRMWARE E SINCRONIZZAZIONE
        Me.ToolBarButton4.ToolTipText = ML("ID_MSGPTI0087") 'Impostazioni firmware 
        Me.ToolBarButton6.ToolTipText = ML("ID_MSGPTI0089") 'Genera il file di configurazione e se VERO inserisce anche le letture analogiche e digitali

        Me.btnBlocchi.Text = ML("ID_MSGPTI0090") ' Fork

        Me.Text = ML("ID_MSGPTI0091") ' Gestione Punti 


        ' Stile 
        Me.BackColor = stile.WindowBackColor
        Me.GroupBox1.BackColor = stile.WindowBackColor
        Me.GroupBox2.BackColor = stile.WindowBackColor
        Me.Font = FontDefault
        Me.GroupBox2.Text = ML("ID_MSGPTI0107") ' Diagnostica di sistema
        GroupBox1.Text = ML("ID_MSGPTI0108") ' Lista Dispositivi 

        ' loading must be False before LoadTags runs, because LoadTags returns without touching
        ' the grid while loading is True. If no tree node is selected yet, LoadTags leaves the
        ' grid and the device list disabled.
        loading = False
        LoadTags()
        SplitContainer1.SplitterDistance = 170

    End Sub

    ''' <summary>
    ''' Only the TABELLAVUOTA state is handled, case-insensitively, and any other state leaves the
    ''' toolbar unchanged. Buttons are addressed by position, so reordering the toolbar changes
    ''' which buttons are affected.
    ''' </summary>
    Private Sub StatoBarra(ByVal stato As String)
        ' Abilitazione o disabilitazione degli eventuali pulsanti
        Select Case stato.ToUpper

            Case "TABELLAVUOTA"
                ToolBar.Buttons(1).Enabled = False ' Salva
                ToolBar.Buttons(2).Enabled = False
                ToolBar.Buttons(3).Enabled = False
                ToolBar.Buttons(5).Enabled = True ' Prepara punti var 1-100

        End Select
    End Sub

    ''' <summary>
    ''' Maps a stored function value to its combo position for the given tag type. DI, DO and TZONA
    ''' use the digital list, AO the analog list and AI the AI list. For example, value 7 with type
    ''' "AO" returns position 6. A value that is not in the list, or any other type, returns 0.
    ''' Under Option Strict Off, the string values are compared numerically with Valore.
    ''' </summary>
    Private Function TrovaIndiceFunzioneTechnoBus(ByVal Valore As Integer, ByVal Tipo As String) As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim ValoreTrovato As Integer = 0

        Select Case UCase(Tipo)

            Case "DI", "DO", "TZONA"

                For ii = 0 To StringaComboDigitali_v.GetLength(0) - 1
                    If StringaComboDigitali_v(ii) = Valore Then
                        Return ii
                    End If
                Next

            Case "AO"
                For jj = 0 To StringaComboAnalogici_v.GetLength(0) - 1
                    If StringaComboAnalogici_v(jj) = Valore Then
                        Return jj
                    End If
                Next
            Case "AI"
                For kk = 0 To StringaComboAI_v.GetLength(0) - 1
                    If StringaComboAI_v(kk) = Valore Then
                        Return kk
                    End If
                Next

            ' "TAG SERVIZIO" and "AREE" have no list, so they fall through and return 0.
            Case "TAG SERVIZIO"
            Case "AREE"


        End Select
        Return ValoreTrovato
    End Function


End Class
