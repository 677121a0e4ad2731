Imports FarPoint.Excel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Partial Public Class Punti
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Re-applies the editing rules of grid row riga after it changes. It runs a common reset
    ''' first, then rules per point type (column 3 text). For several types it also uses the
    ''' driverType of the device at row RigaTree of dsDev.Tables(0). Every call sets DatiModificati
    ''' to True, even when no cell ends up different. RigaTree is read only in the AREA/ZONA,
    ''' SENSOR, digital, analog, group and fallback branches, and there it must be a valid row index
    ''' or Rows(RigaTree) throws.
    ''' </summary>
    Private Sub Modificariga(ByVal riga As Integer, RigaTree As Integer)
        'COLONNA  20 (T)Stato iniziale dei tipi puntuali digitali. Salvato su ----CFG->SCR->[T] del device
        'COLONNA  21 (U)AREA/ZONA a cui il punto appartiene. Salvato su ----CFG->SCR->[U] del device
        'COLONNA  3 TYPE, cioè la tipologia di punto
        'COLONNA  16 (P) Originale IdPunto dei daticonfigurazione allarmi clima
        'COLONNA  41 alias CFG ->SCR->[Z] Numero Input in griglia su. DO: valore 0.. 0xFF=255
        'COLONNA 17  livello Set point allarmi rientro risoluzione
        'COLONNA 18  livello Set point di ALLARME
        'COLONNA 19  livello Set point di PREALLARME
        'COLONNA  2 per allarmi tarabili colonna "Z" min e max. INSERITO IN FONDO PER SELARE VALORI  Min e Max


        DatiModificati = True
        'Eseguiti tutti allo start del disegno della griglia Clear qualsiasi limitazione sulle celle (Attivazione campi)
        'Settaggio colori di default
        Griglia.ActiveSheet.Cells(riga, 20).BackColor = ColorEnabled
        Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorEnabled
        '20180724
        'Aumento numero Campi su griglia punti (Valori max colonne = 99)


        '==========================================================================================
        'DEFAULT di settaggio modello, solo READ attiva ed in scrittura solo possibilità d'aggiunta
        '==========================================================================================
        'VALORI CELLE SU LINEA: "riga" preceduti da Valore modificato: "Locked = X"
        '  COMBO               (1) INSERITI ITEMS
        '  NORMALI SU MODELLO  (0)
        '  CELLE PRECLUSE (Valori e colori Ereditati)
        '  CAMPI BIANCHI A SCELTA
        '  N.U. DOVE N.U. = (2)

        Griglia.ActiveSheet.Cells(riga, 21).Locked = False                                          '1
        ' This is the common reset applied to every row before the type switch: 2 and 21 open; 16
        ' to 19, 24, 25 and 32 closed. A branch below only reopens what it uses. Anything not in
        ' this block keeps what an earlier call left until a branch writes it. That covers the
        ' lock of 20, columns 4, 5, 22, 23, 28 and 33 to 41, and the drop-down cell types on 11,
        ' 20, 28 and 41.
        Griglia.ActiveSheet.Cells(riga, 17).Locked = True                                           'N.U.
        Griglia.ActiveSheet.Cells(riga, 17).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 18).Locked = True                                           'N.U.
        Griglia.ActiveSheet.Cells(riga, 18).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 19).Locked = True                                           'N.U.
        Griglia.ActiveSheet.Cells(riga, 19).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 16).Locked = True                                           'N.U.
        Griglia.ActiveSheet.Cells(riga, 16).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 24).Locked = True 'POLARITA' A, B e C                      'N.U.   Non usati in produzione
        Griglia.ActiveSheet.Cells(riga, 24).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 32).Locked = True                                           'N.U.
        Griglia.ActiveSheet.Cells(riga, 32).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 25).Locked = True                                           'N.U.
        Griglia.ActiveSheet.Cells(riga, 25).BackColor = ColorDisabled
        Griglia.ActiveSheet.Cells(riga, 2).Locked = False                                            '0
        Griglia.ActiveSheet.Cells(riga, 2).BackColor = ColorEnabled

        ' The row's behaviour is chosen by the text in column 3. A type not listed here goes to
        ' the final Case Else, which closes the address and source columns.
        ' Driver 43 shows its DIMMER and AUTOMATISMO types without the stored "WDB " prefix.
        Select Case If(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), "") = "43" AndAlso {"DIMMER", "AUTOMATISMO"}.Contains(Griglia.ActiveSheet.Cells(riga, 3).Text), "WDB ", "") & Griglia.ActiveSheet.Cells(riga, 3).Text
            '==============================
            Case "HELVAR GROUP"
                Griglia.ActiveSheet.Cells(riga, 5).Locked = False                                       '0
                Griglia.ActiveSheet.Cells(riga, 5).BackColor = ColorEnabled
                ' HELVAR GROUP edits column 5 and pins column 4 at "0". Driver 31 AO rows do the
                ' reverse, clearing 5 and opening 4.
                Griglia.ActiveSheet.Cells(riga, 4).Value = "0"                                          '2     4 O
                Griglia.ActiveSheet.Cells(riga, 4).Locked = True                                        'N.U.
                Griglia.ActiveSheet.Cells(riga, 4).BackColor = ColorDisabled
                '==============================
            Case "AREA", "ZONA"
                Griglia.ActiveSheet.Cells(riga, 2).Locked = False                                       '0
                Griglia.ActiveSheet.Cells(riga, 2).BackColor = Color.White
                ' Only driver 36 changes anything for AREA/ZONA. On other drivers the row keeps
                ' the common reset apart from the colour of column 2.
                Select Case UCase(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), ""))
                    Case "36"    'Point
                        ' Driver 36 fixes column 21 at "1" and empties column 41, both locked. The
                        ' SENSOR branch treats a "1" in 21 like an empty cell, so a row switched
                        ' from AREA/ZONA to SENSOR gets column 2 copied into 21.
                        Griglia.ActiveSheet.Cells(riga, 21).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorDisabled
                        Griglia.ActiveSheet.Cells(riga, 41).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorDisabled
                        Griglia.ActiveSheet.Cells(riga, 21).Value = "1"                                 '0
                        Griglia.ActiveSheet.Cells(riga, 41).Value = ""                                 '0
                End Select
                '==============================
            Case "SENSOR"   'SENSOR
                ' SENSOR rows change only for driver 36. On other drivers, 21 stays open from the
                ' common reset and 41 is not touched.
                Select Case UCase(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), ""))
                    Case "36"    'Point
                        Griglia.ActiveSheet.Cells(riga, 21).Locked = False
                        Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorEnabled
                        Griglia.ActiveSheet.Cells(riga, 41).Locked = False
                        Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorEnabled
                        ' Column 21 takes the value of column 2 when it is Nothing, blank after
                        ' trimming, or "1". Any other value is left as it is. Example: with 21 =
                        ' "1" and column 2 holding 7, 21 becomes 7; with 21 = "4" it stays "4".
                        If IsNothing(Griglia.ActiveSheet.Cells(riga, 21).Value) Then            'CFG->SCR->     ColID in col U
                            Griglia.ActiveSheet.Cells(riga, 21).Value = Griglia.ActiveSheet.Cells(riga, 2).Value        'CFG->SCR-> [U]
                        ElseIf Griglia.ActiveSheet.Cells(riga, 21).Value.ToString().Trim() = "" Or _
                            Griglia.ActiveSheet.Cells(riga, 21).Value.ToString().Trim() = "1" Then
                            Griglia.ActiveSheet.Cells(riga, 21).Value = Griglia.ActiveSheet.Cells(riga, 2).Value        'CFG->SCR-> [U]
                        End If
                        ' Column 41 gets "0" only when it is Nothing or blank; an existing number
                        ' is kept.
                        If IsNothing(Griglia.ActiveSheet.Cells(riga, 41).Value) Then            'CFG->SCR-> Z su 41     
                            Griglia.ActiveSheet.Cells(riga, 41).Value = "0"
                        ElseIf Griglia.ActiveSheet.Cells(riga, 41).Value.ToString().Trim() = "" Then
                            Griglia.ActiveSheet.Cells(riga, 41).Value = "0"
                        End If

                End Select
                '==============================
            Case "DI", "DO", "DI RADIO", "TZONA", "TAPPARELLA DUEMMEGI", "DIMMER DFDV", "DIMMER DFDM/DFDI", "DO (DIMMER DFDV)"   'DO DI STATO
                '20180719
                'Eseguiti tutti allo start del disegno della griglia Clear qualsiasi limitazione sulle celle (Attivazione campi)
                'Tipizzate le combox inizialmente vuote
                'Aumento numero Campi su griglia punti per oggetto composito Temperature (Valori max colonne = 60)
                Griglia.ActiveSheet.Cells(riga, 35).Text = 0                                                                     'valore minimo T
                Griglia.ActiveSheet.Cells(riga, 36).Text = 0                                                                     'valore minimo T
                Griglia.ActiveSheet.Cells(riga, 37).Text = 0                                                                     'valore minimo T
                Griglia.ActiveSheet.Cells(riga, 38).Text = 0                                                                     'valore minimo T
                'Aumento numero Campi su griglia punti per oggetto composito Temperature (Valori max colonne = 60)
                Griglia.ActiveSheet.Cells(riga, 39).Text = 0                                                                    'valore minimo T
                Griglia.ActiveSheet.Cells(riga, 40).Text = 0                                                                    'valore minimo T


                ' For the digital types, columns 35 to 40 were just written as 0 (the integer is
                ' assigned to Text, so the cell shows "0"). They are now locked so the user can't
                ' edit them.
                For i = 35 To 40
                    Griglia.ActiveSheet.Cells(riga, i).Locked = True                                                        'Lock della riga
                    Griglia.ActiveSheet.Cells(riga, i).BackColor = ColorDisabled
                Next

                ' Column 16 opens only for DO. The other types in this group have it emptied, and
                ' it stays locked from the common reset.
                If Griglia.ActiveSheet.Cells(riga, 3).Text = "DO" Then                                                                                  'DO di stato
                    Griglia.ActiveSheet.Cells(riga, 16).Locked = False                                                     'POSITION PER NUM al click
                    Griglia.ActiveSheet.Cells(riga, 16).BackColor = ColorEnabled
                Else
                    Griglia.ActiveSheet.Cells(riga, 16).Text = ""
                End If

                Select Case UCase(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), ""))

                    Case "4", "12"                                                                                 'DO e DO con timer
                        Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                                     'StatoIniziale
                        Dim style3 As New ComboBoxCellType
                        style3.EditorValue = EditorValue.String
                        style3.Items = StringaComboDigitali
                        Griglia.ActiveSheet.Cells(riga, 20).CellType = style3
                        ' For drivers 4, 12, 29 and 37 every digital type except TZONA may choose
                        ' column 21.
                        If Not (Griglia.ActiveSheet.Cells(riga, 3).Text = "TZONA") Then
                            Griglia.ActiveSheet.Cells(riga, 21).Locked = False                                               'Area
                        Else
                            Griglia.ActiveSheet.Cells(riga, 21).Locked = True                                               'Area
                        End If

                    Case "29", "37"
                        Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                                     'StatoIniziale
                        Dim styleT As New ComboBoxCellType
                        styleT.EditorValue = EditorValue.String
                        styleT.Items = StringaComboDigitali
                        Griglia.ActiveSheet.Cells(riga, 20).CellType = styleT
                        If Not (Griglia.ActiveSheet.Cells(riga, 3).Text = "TZONA") Then
                            Griglia.ActiveSheet.Cells(riga, 21).Locked = False                                               'Area
                        Else
                            Griglia.ActiveSheet.Cells(riga, 21).Locked = True                                               'Area
                        End If
                        Griglia.ActiveSheet.Cells(riga, 34).Locked = True                                                       'Dim off
                        Griglia.ActiveSheet.Cells(riga, 34).BackColor = ColorDisabled
                        Griglia.ActiveSheet.Cells(riga, 33).Locked = True                                                       'Dim on
                        Griglia.ActiveSheet.Cells(riga, 33).BackColor = ColorDisabled

                    Case "7", "9", "11", "13", "14", "15"
                        Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                                  'StatoIniziale
                        Dim style5 As New ComboBoxCellType
                        style5.EditorValue = EditorValue.String
                        style5.Items = StringaComboDigitali
                        Griglia.ActiveSheet.Cells(riga, 20).CellType = style5
                        ' Drivers 7 to 15 are stricter: only DO may choose column 21, and TZONA
                        ' and all other digital types get it locked.
                        If Griglia.ActiveSheet.Cells(riga, 3).Text = "DO" Then
                            Griglia.ActiveSheet.Cells(riga, 21).Locked = False                                                   'Area
                        Else
                            Griglia.ActiveSheet.Cells(riga, 21).Locked = True                                                   'Area
                        End If

                    Case "25", "26", "43"
                        Griglia.ActiveSheet.Cells(riga, 22).Locked = False      'Address destinazione
                        Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorEnabled
                        Griglia.ActiveSheet.Cells(riga, 23).Locked = False
                        If Griglia.ActiveSheet.Cells(riga, 3).Text = "DO" Then
                            ' The current column 41 value is read before the cell is turned into a
                            ' combo, then written back as an Integer. Anything that doesn't parse
                            ' becomes 0: Nothing (CStr gives an empty string), blank or text.
                            ' Example: "12" becomes 12, "" becomes 0.
                            Dim Valore41 = Griglia.ActiveSheet.Cells(riga, 41).Value
                            Dim styleWDB As New ComboBoxCellType
                            styleWDB.EditorValue = EditorValue.String
                            styleWDB.Items = StringaComboDigitaliWDB
                            Griglia.ActiveSheet.Cells(riga, 41).CellType = styleWDB
                            Griglia.ActiveSheet.Cells(riga, 41).Locked = False
                            Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorEnabled
                            Dim Numero As Integer = 0
                            Integer.TryParse(CStr(Valore41), Numero)
                            Griglia.ActiveSheet.Cells(riga, 41).Value = Numero
                        Else
                            ' Non-DO digital types on these drivers have 41 emptied and locked, as
                            ' analog types do on drivers 25, 26, 38 and 43.
                            Griglia.ActiveSheet.Cells(riga, 41).Text = ""
                            Griglia.ActiveSheet.Cells(riga, 41).Locked = True
                            Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorDisabled
                        End If

                    ' Driver 38 opens 22, 23 and 25 but, unlike 25/26/43, never touches column 41
                    ' for digital types.
                    Case "38"
                        Griglia.ActiveSheet.Cells(riga, 22).Locked = False      'Address destinazione
                        Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorEnabled
                        Griglia.ActiveSheet.Cells(riga, 23).Locked = False
                        Griglia.ActiveSheet.Cells(riga, 25).Locked = False      'POL POP
                        Griglia.ActiveSheet.Cells(riga, 25).BackColor = ColorEnabled

                    Case Else
                        ' -1 in column 20 is written wherever the initial state is locked as not
                        ' used. The same value comes from the analog fallback and from drivers 7
                        ' to 15 for analog types. Column 22 is forced to 0 and locked here.
                        Griglia.ActiveSheet.Cells(riga, 20).Value = -1                                                      'CFG->SCR-> [T]
                        Griglia.ActiveSheet.Cells(riga, 20).Locked = True                                                       'N.U. StatoIniziale
                        Griglia.ActiveSheet.Cells(riga, 22).Value = 0                                                           'address da autoincrementare
                        Griglia.ActiveSheet.Cells(riga, 22).Locked = True                                                       'address da autoincrementare
                        Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorDisabled                                           'address da autoincrementare
                        Griglia.ActiveSheet.Cells(riga, 23).Locked = True
                End Select
                '==============================
            Case "AI", "AO", "AREE", "SONDA DUEMMEGI", "TERMO DUEMMEGI", "DFCT"                                                                                 'ANALOGICI e SUOI TYPE
                ' All six range cells are opened first. Driver 5, and driver 10 for TERMO/SONDA
                ' DUEMMEGI and DFCT, lock them again. Any driver not handled below keeps them
                ' editable.
                For i = 35 To 40
                    Griglia.ActiveSheet.Cells(riga, i).Locked = False                                                       'AZIONI POSITION PER NUM
                    Griglia.ActiveSheet.Cells(riga, i).BackColor = ColorEnabled
                Next

                Select Case UCase(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), ""))
                    ' Driver 41 clears column 2 and locks it, undoing the unlock from the common
                    ' reset.
                    Case "41"                                                                            'Bus Ampli
                        Griglia.ActiveSheet.Cells(riga, 2).ResetValue()                                             'CFG->SCR->[U] 
                        Griglia.ActiveSheet.Cells(riga, 2).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 2).BackColor = Color.Beige

                    Case "4", "12"
                        'COLONNA  20 (T)Stato iniziale dei tipi puntuali digitali
                        'Selezione modale delle sonde STEP ma da evidenziare che non sono riconosciute nella macchina a stati.
                        'Possibili applicazioni native:
                        '1 Applicazione Integrata stand alone
                        '2 Da aggiungere in modo Flessibile via seriale CAN ma gestito da driver a parte Am/S4/BM/FC or T4
                        Select Case Griglia.ActiveSheet.Cells(riga, 3).Text.ToUpper
                            ' AI rows get the StringaComboAI list on column 20, and the other
                            ' analog types get StringaComboAnalogici.
                            Case "AI"
                                Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                  'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                                Dim styleAI As New ComboBoxCellType
                                styleAI.EditorValue = EditorValue.String
                                styleAI.Items = StringaComboAI
                                Griglia.ActiveSheet.Cells(riga, 20).CellType = styleAI
                            Case Else
                                Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                  'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                                Dim styleAnalogici As New ComboBoxCellType
                                styleAnalogici.EditorValue = EditorValue.String
                                styleAnalogici.Items = StringaComboAnalogici
                                Griglia.ActiveSheet.Cells(riga, 20).CellType = styleAnalogici
                        End Select

                        '20180605 Abilitiaso o disabilito le 
                        Try
                            ' Column 32 is locked by the common reset and opens only when column
                            ' 20 holds a whole number from 1 to 8. Blank text skips the check. A
                            ' value that doesn't parse throws inside the Try and is swallowed, so
                            ' 32 stays locked. Example: 3 opens it; 0, 9, -1 or "abc" leave it
                            ' locked.
                            If Griglia.ActiveSheet.Cells(riga, 20).Text <> "" Then
                                If Integer.Parse(Griglia.ActiveSheet.Cells(riga, 20).Value) > 0 And Integer.Parse(Griglia.ActiveSheet.Cells(riga, 20).Value) < 9 Then
                                    Griglia.ActiveSheet.Cells(riga, 32).Locked = False                                  'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                                    Griglia.ActiveSheet.Cells(riga, 32).BackColor = ColorEnabled
                                End If
                            End If
                        Catch ex As Exception

                        End Try

                    Case "29", "37"  'Termostato
                        Select Case Griglia.ActiveSheet.Cells(riga, 3).Text.ToUpper
                            Case "AI"
                                Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                  'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                                Dim styleTMP As New ComboBoxCellType
                                styleTMP.EditorValue = EditorValue.String
                                styleTMP.Items = StringaComboAI
                                Griglia.ActiveSheet.Cells(riga, 20).CellType = styleTMP
                            Case Else
                                Griglia.ActiveSheet.Cells(riga, 20).Locked = False                                  'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                                Dim styleTAnalogici As New ComboBoxCellType
                                styleTAnalogici.EditorValue = EditorValue.String
                                styleTAnalogici.Items = StringaComboAnalogici
                                Griglia.ActiveSheet.Cells(riga, 20).CellType = styleTAnalogici
                        End Select
                        '20180605 Abilitiaso o disabilito le 
                        Try
                            ' Same 1 to 8 rule for column 32 as for drivers 4 and 12.
                            If Griglia.ActiveSheet.Cells(riga, 20).Text <> "" Then
                                If Integer.Parse(Griglia.ActiveSheet.Cells(riga, 20).Value) > 0 And Integer.Parse(Griglia.ActiveSheet.Cells(riga, 20).Value) < 9 Then
                                    Griglia.ActiveSheet.Cells(riga, 32).Locked = False                                  'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                                    Griglia.ActiveSheet.Cells(riga, 32).BackColor = ColorEnabled
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        ' Thermostat drivers also lock 33 and 34, as the digital branch does for
                        ' the same drivers.
                        Griglia.ActiveSheet.Cells(riga, 34).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 34).BackColor = ColorDisabled
                        Griglia.ActiveSheet.Cells(riga, 33).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 33).BackColor = ColorDisabled

                    Case "7", "9", "11", "13", "14", "15"
                        ' Drivers 7 to 15 give analog types no initial state and no column 21.
                        ' Column 20 is set to -1 and column 21 is emptied, and both are locked.
                        Griglia.ActiveSheet.Cells(riga, 20).Value = -1
                        Griglia.ActiveSheet.Cells(riga, 20).Locked = True                                   'CFG->SCR-> [T] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                        Griglia.ActiveSheet.Cells(riga, 21).Text = ""
                        Griglia.ActiveSheet.Cells(riga, 21).Locked = True

                    ' Driver 5 writes the fixed range 0 to 255 into the min/max pairs 35/36 and
                    ' 37/38. It then locks 35 to 40 so the range can't be edited. 39 and 40 keep
                    ' their previous values.
                    Case "5" 'Sonde Termostato Duemmegi 0-10V 
                        '                                       BT-data 10V/255     => valore po letto sarà 0..225 poi trasformato in 
                        '                                       BT-data -5/40°C     => valore T letto trasformabile in °C
                        '                                       Detection solo sopra e sotto soglie di tolleranza
                        Griglia.ActiveSheet.Cells(riga, 35).Text = 0                                                                     'valore minimo T
                        Griglia.ActiveSheet.Cells(riga, 36).Text = 255                                                                 'valore massimo T
                        Griglia.ActiveSheet.Cells(riga, 37).Text = 0                                                                     'valore minimo T
                        Griglia.ActiveSheet.Cells(riga, 38).Text = 255                                                                 'valore massimo T

                        For i = 35 To 40
                            Griglia.ActiveSheet.Cells(riga, i).Locked = True                                                    'Lock della riga
                            Griglia.ActiveSheet.Cells(riga, i).BackColor = ColorDisabled
                        Next

                    ' Driver 10 locks 35 to 40 for TERMO DUEMMEGI, SONDA DUEMMEGI and DFCT and
                    ' sets 35 to 38 to 0. Every other analog type gets them open again.
                    Case "10"                          'Sonde e Termostati Duemmegi 5-32V
                        Select Case Griglia.ActiveSheet.Cells(riga, 3).Text
                            Case "TERMO DUEMMEGI", "SONDA DUEMMEGI"
                                'Aumento numero Campi su griglia punti per oggetto composito Temperature (Valori max colonne = 60)
                                'Eseguiti tutti allo start del disegno della griglia Clear qualsiasi limitazione sulle celle (Attivazione campi)
                                '
                                'CAMPI NON UTILIZZATI PER I DEVICES TERMOSTATI E SONDE DUEMMEGI
                                For i = 35 To 40
                                    Griglia.ActiveSheet.Cells(riga, i).Locked = True                                                        'Lock della riga
                                    Griglia.ActiveSheet.Cells(riga, i).BackColor = ColorDisabled
                                Next

                                '20180718 ActionDO riadattato in funzione del device DO di tipo Termostato Duemmegi

                                'Campi di interesse nelal propietà min max: numero di aree che coinvolgono (Campo da inizializzare)
                                Griglia.ActiveSheet.Cells(riga, 35).Value = 0                                                          'CFG->SCR-> [#20 NumeroBytes X STEP] C21
                                '20180725
                                Griglia.ActiveSheet.Cells(riga, 36).Value = 0                                                          'CFG->SCR-> [#20]  C22
                                Griglia.ActiveSheet.Cells(riga, 37).Value = 0                                                          'CFG->SCR-> [#20]  C23
                                Griglia.ActiveSheet.Cells(riga, 38).Value = 0                                                          'CFG->SCR-> [#20]  C24

                                ' Only TERMO DUEMMEGI opens the three set-point columns 17 to 19.
                                ' SONDA DUEMMEGI leaves them locked from the common reset.
                                If Griglia.ActiveSheet.Cells(riga, 3).Text = "TERMO DUEMMEGI" Then                                   'Termostato Duemmegi
                                    'Setpoint di default per gestione del termostato
                                    '20180713 Trsformazione in pacco banda O Pacco banda picco. Pacco banda è la distanza tra i due set point 0/+10 in aggiunta al set point
                                    '          pacchetto di default            0,2                             Range       195 / 195+51
                                    'rientro                                                                             Zero        195+82 -> 195+8 = 203 DEFAULT DFCT ALTRI
                                    'allarme                                                                             ProtAl      195+102
                                    'preallarme                                                                          PreAl       195+92
                                    'BT COLONNA  17 livello Set point di rientro                             TO 
                                    'BT COLONNA  18 livello Set point di ALLARME                             CO
                                    'BT COLONNA  19 livello Set point di PREALLARME                          HE
                                    Griglia.ActiveSheet.Cells(riga, 17).Locked = False
                                    Griglia.ActiveSheet.Cells(riga, 17).BackColor = ColorEnabled
                                    Griglia.ActiveSheet.Cells(riga, 18).Locked = False
                                    Griglia.ActiveSheet.Cells(riga, 18).BackColor = ColorEnabled
                                    Griglia.ActiveSheet.Cells(riga, 19).Locked = False
                                    Griglia.ActiveSheet.Cells(riga, 19).BackColor = ColorEnabled

                                Else ' SONDA DUEMMEGI Ricevono solo il BT
                                End If
                            Case "DFCT"
                                'Aumento numero Campi su griglia punti per oggetto composito Temperature (Valori max colonne = 60)
                                'Eseguiti tutti allo start del disegno della griglia Clear qualsiasi limitazione sulle celle (Attivazione campi)
                                '
                                'CAMPI NON UTILIZZATI PER I DEVICES OGGETTO COMPOSITO TEMPERATURE
                                'STATO MODIFICA + PUNTO DI SET DI CONTROLLO IN RAMPA
                                'STANDAR E MODELLI A DUE PUNTI
                                For i = 35 To 40  'Disabilito campi emettitori oggetti composito Temperature
                                    Griglia.ActiveSheet.Cells(riga, i).Locked = True                                                        'Lock della riga
                                    Griglia.ActiveSheet.Cells(riga, i).BackColor = ColorDisabled
                                Next

                                'Campi di interesse nelal propietà min max: numero di aree che coinvolgono (Campo da inizializzare)
                                Griglia.ActiveSheet.Cells(riga, 35).Value = 0                                                          'CFG->SCR-> [#20 NumeroBytes X STEP] C21
                                '20180725
                                Griglia.ActiveSheet.Cells(riga, 36).Value = 0                                                          'CFG->SCR-> [#20]  C22
                                Griglia.ActiveSheet.Cells(riga, 37).Value = 0                                                          'CFG->SCR-> [#20]  C23
                                Griglia.ActiveSheet.Cells(riga, 38).Value = 0                                                          'CFG->SCR-> [#20]  C24

                                ' allarme Non Positivo NEGATIVO  OK
                                ' Allarme Assoluto trascinato o no da area DI STATO
                                'BT COLONNA  17 livello Set point di rientro                             TO 
                                'BT COLONNA  18 livello Set point di ALLARME                             CO
                                'BT COLONNA  19 livello Set point di PREALLARME                          HE
                                Griglia.ActiveSheet.Cells(riga, 17).Locked = True                   '195+5 Controllare
                                Griglia.ActiveSheet.Cells(riga, 17).BackColor = ColorDisabled
                                Griglia.ActiveSheet.Cells(riga, 18).Locked = True                   '195+5 Controllare
                                Griglia.ActiveSheet.Cells(riga, 18).BackColor = ColorDisabled
                                Griglia.ActiveSheet.Cells(riga, 19).Locked = True                   '195+5 Controllare
                                Griglia.ActiveSheet.Cells(riga, 19).BackColor = ColorDisabled

                            Case Else
                                'PARTE COMUNE A 
                                'TERMOSTATI, SONDE DUEMMEGI E OGGETTO COMPOSITO TEMPERATURE
                                'INIZIALIZZAZIONE DEI VALORI MIN E MAX NEL RELATIVO CAMPO VALORE (campi visibili a countwatch perchè in griglia)

                                'Campo in più in inserimento
                                'Campi di interesse nelal propietà min max: numero di aree che coinvolgono (Campo da inizializzare)
                                For i = 35 To 40  'Riabilito campi emettitori oggetti composito Temperature
                                    Griglia.ActiveSheet.Cells(riga, i).Locked = False
                                    Griglia.ActiveSheet.Cells(riga, i).BackColor = ColorEnabled
                                Next
                        End Select
                        ' Column 16 opens for AO only on driver 10. On the other driver branches
                        ' it stays locked from the common reset and its text is not cleared.
                        If Griglia.ActiveSheet.Cells(riga, 3).Text = "AO" Then
                            Griglia.ActiveSheet.Cells(riga, 16).Locked = False                                                     'POSITION PER NUM al click
                            Griglia.ActiveSheet.Cells(riga, 16).BackColor = ColorEnabled
                        Else
                            Griglia.ActiveSheet.Cells(riga, 16).Text = ""
                        End If

                    ' This empty case keeps these drivers out of Case Else, which would set column
                    ' 20 to -1 and lock it. They keep the common reset with 35 to 40 open.
                    Case "20", "21", "24", "27"

                    ' Here driver 38 is handled together with 25, 26 and 43, unlike in the digital
                    ' branch.
                    Case "25", "26", "38", "43"
                        Griglia.ActiveSheet.Cells(riga, 22).Value = 0                                                           'address da autoincrementare
                        Griglia.ActiveSheet.Cells(riga, 22).Locked = True                                                       'address da autoincrementare
                        Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorDisabled                                           'address da autoincrementare
                        Griglia.ActiveSheet.Cells(riga, 23).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 41).Text = ""
                        Griglia.ActiveSheet.Cells(riga, 41).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorDisabled

                    ' Only AO on driver 31 moves editing from column 5 to column 4. AI and the
                    ' other types on this driver keep the common reset.
                    Case "31"
                        If Griglia.ActiveSheet.Cells(riga, 3).Text.ToUpper = "AO" Then
                            Griglia.ActiveSheet.Cells(riga, 5).Value = ""
                            Griglia.ActiveSheet.Cells(riga, 5).Locked = True
                            Griglia.ActiveSheet.Cells(riga, 5).BackColor = ColorDisabled
                            Griglia.ActiveSheet.Cells(riga, 4).Locked = False
                            Griglia.ActiveSheet.Cells(riga, 4).BackColor = ColorEnabled
                        End If

                    Case Else
                        ' For any other driver, column 20 is locked at -1 and nothing else is
                        ' changed.
                        Griglia.ActiveSheet.Cells(riga, 20).Value = -1
                        Griglia.ActiveSheet.Cells(riga, 20).Locked = True
                End Select

                '==============================
            Case "BTLUCI", "BTLUCID", "BTAUTO"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorEnabled  'Azioni su
                Griglia.ActiveSheet.Cells(riga, 21).Locked = False            'Abilitazione selezione
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                ' Column 2's value is passed with a group key rather than the row type. BTLUCID
                ' and BTAUTO use "BTLUCI", and the whole BT...GR/AMB/POWER PUNTI list uses
                ' "BTLUCIGR".
                BTActivateColumnChoice(riga, "BTLUCI", Codice)
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
            Case "BTSCENARI"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorEnabled  'Azioni su
                Griglia.ActiveSheet.Cells(riga, 21).Locked = False            'Abilitazione selezione
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                BTActivateColumnChoice(riga, "BTSCENARI", Codice)
                ' BTSCENARI and BTSORGENTI are the only BT types that leave column 28 editable.
                ' All the other BT types lock it and reset its value.
                Griglia.ActiveSheet.Cells(riga, 28).Locked = False            'Abilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorEnabled
            Case "BTLUCIGR", "BTLUCIAMB", "BTAUTOGR", "BTAUTOAMB", "BTAMBIENTI", "BTPOWER PUNTI"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorEnabled  'Azioni su
                Griglia.ActiveSheet.Cells(riga, 21).Locked = False            'Abilitazione selezione
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                BTActivateColumnChoice(riga, "BTLUCIGR", Codice)
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True            'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
            Case "BTPOWER CORRENTE", "BTPOWER ENERGIA", "BTPOWER TENSIONE", "BTPOWER POTENZA"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorEnabled  'Azioni su
                Griglia.ActiveSheet.Cells(riga, 21).Locked = False            'Abilitazione selezione
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                BTActivateColumnChoice(riga, "BTENER", Codice)
                'Impostazione Combo Energia da 0 a -5
                Dim style3 As New ComboBoxCellType
                ' The BTScelta255 list goes on column 11, the only place this method writes column
                ' 11.
                style3.EditorValue = EditorValue.String
                style3.Items = BTScelta255
                Griglia.ActiveSheet.Cells(riga, 11).CellType = style3

                Griglia.ActiveSheet.Cells(riga, 28).Locked = True            'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
            Case "BTTERMZONA"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorDisabled  'Azioni su
                ' Zone, amplifier, source and alarm-sensor rows have column 21 fixed at 0 and
                ' locked, instead of open as for the other BT types.
                Griglia.ActiveSheet.Cells(riga, 21).Value = 0  'Stato dell'area (0=normale)
                Griglia.ActiveSheet.Cells(riga, 21).Locked = True            'Abilitazione selezione
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                BTActivateColumnChoice(riga, "TERMO", Codice)
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
            Case "BTAMPLI"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorDisabled  'Azioni su
                Griglia.ActiveSheet.Cells(riga, 21).Value = 0  'Stato dell'AMBIENTE(0=normale)
                Griglia.ActiveSheet.Cells(riga, 21).Locked = True            'Abilitazione selezione AMBIENTE
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                BTActivateColumnChoice(riga, "AMP", Codice)
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
            Case "BTSORGENTI"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorDisabled  'Azioni su AREA
                Griglia.ActiveSheet.Cells(riga, 21).Value = 0  'Stato AREA (0=normale)
                Griglia.ActiveSheet.Cells(riga, 21).Locked = True            'Abilitazione selezione AREA
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                ' BTSORGENTI reuses the BTLUCIGR key.
                BTActivateColumnChoice(riga, "BTLUCIGR", Codice)
                Griglia.ActiveSheet.Cells(riga, 28).Locked = False            'Abilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorEnabled
                ' Column 28 gets the BTSorgentiDescrizione list only here. Because no branch
                ' resets a cell type, the list stays on the cell if the row later changes type.
                Dim style4 As New ComboBoxCellType
                style4.EditorValue = EditorValue.String
                style4.Items = BTSorgentiDescrizione
                Griglia.ActiveSheet.Cells(riga, 28).CellType = style4
            Case "BTALARM SENSORE"
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorDisabled  'Azioni su AREA
                Griglia.ActiveSheet.Cells(riga, 21).Value = 0  'Stato AREA (0=normale)
                Griglia.ActiveSheet.Cells(riga, 21).Locked = True            'Disabilitazione selezione AREA
                Dim Codice As String = Griglia.ActiveSheet.Cells(riga, 2).Value
                ' BTALARM SENSORE reuses the BTLUCI key.
                BTActivateColumnChoice(riga, "BTLUCI", Codice)
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
            ' TAG SERVIZIO clears and locks 20, 21, 28 and 35 to 38. 39 to 41 are left as they
            ' were.
            Case "TAG SERVIZIO"
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
                Griglia.ActiveSheet.Cells(riga, 20).ResetValue()
                Griglia.ActiveSheet.Cells(riga, 20).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 20).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 21).Text = ""
                Griglia.ActiveSheet.Cells(riga, 21).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 21).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 37).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 37).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 37).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 38).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 38).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 38).BackColor = ColorDisabled


            ' These empty cases leave NUVOZONA and TUTONDOZONA with the common reset alone. They
            ' also keep them out of Case Else, which would zero and lock column 22 and reset 28.
            Case "NUVOZONA"
            Case "TUTONDOZONA"
            ' Dimmer rows open 22 to 25 for a destination address and clear and lock 41.
            Case "WDB DIMMER", "EL DIMMER"                          'VCO Dimmer a barra ms questo DO dimmera un grupo di luci
                Griglia.ActiveSheet.Cells(riga, 23).Locked = False      'DO dimmera gruppo
                Griglia.ActiveSheet.Cells(riga, 22).Locked = False      'Conteneggia Address destinazione
                Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 24).Locked = False      'Abilita addres di destinazione se non specificato
                Griglia.ActiveSheet.Cells(riga, 24).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 25).Locked = False      'POL POP
                Griglia.ActiveSheet.Cells(riga, 25).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 41).Text = ""
                Griglia.ActiveSheet.Cells(riga, 41).Locked = True       'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorDisabled

            ' Automation rows open the same cells as the dimmers except 24, which stays locked
            ' from the common reset.
            Case "WDB AUTOMATISMO", "EL AUTOMATISMO"                          'VCO Automatismo a barra ms questo DO dimmera un grupo di luci
                Griglia.ActiveSheet.Cells(riga, 23).Locked = False      'DO attiva automatismo gruppo
                Griglia.ActiveSheet.Cells(riga, 22).Locked = False      'Conteneggia Address destinazione
                Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 25).Locked = False      'POL POP
                Griglia.ActiveSheet.Cells(riga, 25).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 41).Text = ""
                Griglia.ActiveSheet.Cells(riga, 41).Locked = True       'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorDisabled

            ' GALTERO SONDA and TEMP FANTINI COSMI reset and lock 20, clear and lock 35 to 38, and
            ' lock 33 and 34.
            Case "GALTERO SONDA" 'Sensore Temperatura e luminosità sempre STD 174
                Griglia.ActiveSheet.Cells(riga, 20).ResetValue()
                Griglia.ActiveSheet.Cells(riga, 20).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 20).BackColor = ColorDisabled
                'Segnale del sensore e sorgente presa sempre dal puntuale nè standard '174 
                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 37).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 37).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 37).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 38).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 38).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 38).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 34).Locked = True                                                       'Dim on
                Griglia.ActiveSheet.Cells(riga, 34).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 33).Locked = True                                                       'Dim on
                Griglia.ActiveSheet.Cells(riga, 33).BackColor = ColorDisabled

            ' This differs from GALTERO SONDA only in opening 33 and 34.
            Case "TERMO FANTINI COSMI" 'Sensore Temperatura e luminosità sempre STD 174
                Griglia.ActiveSheet.Cells(riga, 20).ResetValue()
                Griglia.ActiveSheet.Cells(riga, 20).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 20).BackColor = ColorDisabled
                'Segnale del sensore e sorgente presa sempre dal puntuale nè standard '174 
                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 37).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 37).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 37).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 38).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 38).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 38).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 33).Locked = False                                                       'Dim on
                Griglia.ActiveSheet.Cells(riga, 33).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 34).Locked = False                                                       'Dim on
                Griglia.ActiveSheet.Cells(riga, 34).BackColor = ColorEnabled

            Case "TEMP FANTINI COSMI" '
                Griglia.ActiveSheet.Cells(riga, 20).ResetValue()
                Griglia.ActiveSheet.Cells(riga, 20).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 20).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 35).Text = ""                 'Segnale analogico Dimmerato
                Griglia.ActiveSheet.Cells(riga, 35).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 35).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 36).Text = ""                 'Segnale analogico Automatismo
                Griglia.ActiveSheet.Cells(riga, 36).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 36).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 37).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 37).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 37).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 38).Text = ""                 'Segnale analogico BUS Statico
                Griglia.ActiveSheet.Cells(riga, 38).Locked = True             'Disabilitazione selezione
                Griglia.ActiveSheet.Cells(riga, 38).BackColor = ColorDisabled

                Griglia.ActiveSheet.Cells(riga, 33).Locked = True                                                       'Dim on
                Griglia.ActiveSheet.Cells(riga, 33).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 34).Locked = True                                                       'Dim on
                Griglia.ActiveSheet.Cells(riga, 34).BackColor = ColorDisabled
            ' The temperature controller and IR remote types work the same way: common reset only,
            ' no fallback.
            Case "TEMPERATURECONTROLLER"
            Case "IRTRANS TV REMOTE"
            Case "IRTRANS A/C REMOTE"
            Case "IRTRANS SLIDE REMOTE"
            Case "GRUPPO", "EL GRUPPO", "WDB GRUPPO"
                Select Case UCase(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), ""))
                    Case "25", "26", "43", "38"
                        ' Group rows on drivers 25, 26, 38 and 43 lock column 2 and set it to 1
                        ' only when it is Nothing. An empty string or an existing value is kept.
                        ' On other drivers column 2 stays open from the common reset.
                        Griglia.ActiveSheet.Cells(riga, 2).Locked = True
                        Griglia.ActiveSheet.Cells(riga, 2).BackColor = ColorDisabled
                        'Area
                        If IsNothing(Griglia.ActiveSheet.Cells(riga, 2).Value) Then Griglia.ActiveSheet.Cells(riga, 2).Value = 1                   'CFG->SCR-> [U] ActiveSheet.Cells = u ColID a zero  = [21] definisce valore iniziale CFG->SCR-> [U]
                End Select
            ' Fallback for every unlisted type: 28 is locked and reset, 22 is forced to 0, and 22
            ' to 24 are locked. Column 21 is not touched, so it stays open with its value after
            ' the common reset.
            Case Else
                'Area deve mantere il proprio valore se già assegnato con un modulo dati
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).ResetValue()
                Griglia.ActiveSheet.Cells(riga, 22).Value = 0                                                           'address da autoincrementare
                Griglia.ActiveSheet.Cells(riga, 22).Locked = True                                                       'address da autoincrementare
                Griglia.ActiveSheet.Cells(riga, 23).Locked = True                                                       'DO dimmera gruppo
                Griglia.ActiveSheet.Cells(riga, 22).BackColor = ColorDisabled                                           'address da autoincrementare
                Griglia.ActiveSheet.Cells(riga, 24).Locked = True                                                       'Address destinazione
                Griglia.ActiveSheet.Cells(riga, 24).BackColor = ColorDisabled                                           'Address destinazione
                Select Case UCase(ThisPT.TypeConv(dsDev.Tables(0).Rows(RigaTree).Item("driverType"), ""))
                    ' Drivers 25, 26 and 43 also clear and lock 41. Driver 38 is not in this list.
                    Case "25", "26", "43"
                        Griglia.ActiveSheet.Cells(riga, 41).Text = ""
                        Griglia.ActiveSheet.Cells(riga, 41).Locked = True       'Segnale analogico Automatismo
                        Griglia.ActiveSheet.Cells(riga, 41).BackColor = ColorDisabled
                End Select
        End Select
    End Sub
End Class
