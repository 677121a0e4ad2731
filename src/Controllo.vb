''' <summary>
''' Holds the configuration of one control point of a given type (TR, AI, SP, AO, GE or VA) as
''' public string fields, and converts it to and from a text of KEY=value pairs separated by
''' semicolons. The constructor fills the fields by parsing such a text through SplitValues, which
''' reads only the keys belonging to the type. GetString writes the fields back behind a "Type:"
''' prefix, and CheckData validates them, showing a message box for the first problem found.
''' SetStato and SetComando let callers assign the read and command tags without knowing which
''' fields the type uses. Every method branches on Tipo in upper case, so Tipo must be set, which
''' the constructor does first.
''' </summary>
Public Class Controllo
    ''' <summary>
    ''' Sep1 and Sep2 are used only when writing in GetString, while SplitValues splits on the
    ''' literal "=" and ";", so changing these two values would stop written strings from being read
    ''' back.
    ''' </summary>
    Private Sep1 As String = "="
    Private Sep2 As String = ";"
    Public Tipo As String
    Public ID As String
    ''' <summary>
    ''' The six labels are common to every type and stay empty unless the config string sets them.
    ''' </summary>
    Public EtichettaWeb As String = ""
    Public EtichettaWeb_IT As String = ""
    Public EtichettaWeb_EN As String = ""
    Public EtichettaWeb_ES As String = ""
    Public EtichettaWeb_RU As String = ""
    Public EtichettaWeb_DE As String = ""
    ''' <summary>
    ''' Numeric settings are kept as text. PaginaVisualizzazione, Decimali and UPDown default to "0"
    ''' and SolaLettura to "2", and these are the values GetString writes when the config string did
    ''' not set them.
    ''' </summary>
    Public PaginaVisualizzazione As String = "0"
    'Trend e Analogici
    Public UM As String = ""
    Public Conversione As String = ""
    Public Decimali As String = "0"
    Public TagStato As String = ""
    'Gruppo exclusiva
    Public Gruppo As String = ""
    Public GruppoLabel As String = ""
    Public ValoreStatoAttivo As String = ""
    Public ValoreComandoAttivazione As String = ""
    Public ValoreStatoDisattivo As String = ""
    Public ValoreComandoDisattivazione As String = ""
    'Comando
    Public TagComando As String = ""
    'VariabileAVC
    Public VATagRiscaldamento As String = ""
    Public VATagRaffreddamento As String = ""
    Public VAValoreRiscaldamento As String = ""
    Public VAValoreRaffreddamento As String = ""
    'Comando
    Public UPDown As String = "0"
    Public StepVariazione As String = ""
    Public ValoreMIN As String = ""
    Public ValoreMAX As String = ""
    'Generico
    Public SolaLettura As String = "2"

    ''' <summary>
    ''' For VA the state value goes to the heating tag VATagRiscaldamento, and every other type
    ''' stores it in TagStato. Valore is an Object and is converted implicitly to String on
    ''' assignment.
    ''' </summary>
    Public Sub SetStato(Valore As Object)
        Select Case Tipo.ToUpper
            Case "VA"
                VATagRiscaldamento = Valore
            Case Else
                TagStato = Valore
        End Select
    End Sub
    ''' <summary>
    ''' For VA the value goes to the cooling tag VATagRaffreddamento rather than TagComando, so for
    ''' VA, SetStato and SetComando together set the two read tags.
    ''' </summary>
    Public Sub SetComando(Valore As String)
        Select Case Tipo.ToUpper
            Case "VA"
                VATagRaffreddamento = Valore
            Case Else
                TagComando = Valore
        End Select
    End Sub

    ''' <summary>
    ''' Tipo is stored before parsing because SplitValues picks the accepted keys by it. An empty
    ''' StringaConf skips parsing and leaves every field at its default.
    ''' </summary>
    Public Sub New(Tipo As String, StringaConf As String)
        Me.Tipo = Tipo
        If (StringaConf <> "") Then
            SplitValues(StringaConf)
        End If
    End Sub

    ''' <summary>
    ''' Walks the semicolon-separated entries, takes the text before the first "=" as a
    ''' case-insensitive key and assigns the text after it to the matching field. Unknown keys, and
    ''' keys the current type does not handle, are ignored, and a later duplicate overwrites an
    ''' earlier one. Example for TR: "ID=5;UM=°C;ND=1;" gives ID "5", UM "°C" and Decimali "1", and
    ''' the empty entry after the last ";" matches no key. A value is cut at a second "=", and a
    ''' non-empty entry with no "=" makes index 1 out of range and throws.
    ''' </summary>
    Private Sub SplitValues(stringa As String)
        ' A Tipo outside the listed cases parses nothing, so all fields keep their defaults.
        Select Case Tipo.ToUpper
            Case "TR", "AI" 'Trendato e analogico
                For Each en As String In stringa.Split(";")
                    Select Case en.Split("=")(0).ToUpper
                        Case "ID"
                            ID = en.Split("=")(1)
                        Case "UM"
                            UM = en.Split("=")(1)
                        Case "CV"
                            Conversione = en.Split("=")(1)
                        Case "ND"
                            Decimali = en.Split("=")(1)
                        Case "TS"
                            TagStato = en.Split("=")(1)
                        Case "LBL"
                            EtichettaWeb = en.Split("=")(1)
                        Case "LBLIT"
                            EtichettaWeb_IT = en.Split("=")(1)
                        Case "LBLEN"
                            EtichettaWeb_EN = en.Split("=")(1)
                        Case "LBLES"
                            EtichettaWeb_ES = en.Split("=")(1)
                        Case "LBLRU"
                            EtichettaWeb_RU = en.Split("=")(1)
                        Case "LBLDE"
                            EtichettaWeb_DE = en.Split("=")(1)
                        Case "PV"
                            PaginaVisualizzazione = en.Split("=")(1)
                    End Select
                Next
            ' Beyond the TR/AI keys, SP and AO also read UD, SV, TC, MIN and MAX.
            Case "SP", "AO" 'Setpoint
                For Each en As String In stringa.Split(";")
                    Select Case en.Split("=")(0).ToUpper
                        Case "ID"
                            ID = en.Split("=")(1)
                        Case "UM"
                            UM = en.Split("=")(1)
                        Case "CV"
                            Conversione = en.Split("=")(1)
                        Case "ND"
                            Decimali = en.Split("=")(1)
                        Case "UD"
                            UPDown = en.Split("=")(1)
                        Case "SV"
                            StepVariazione = en.Split("=")(1)
                        Case "TS"
                            TagStato = en.Split("=")(1)
                        Case "TC"
                            TagComando = en.Split("=")(1)
                        Case "MIN"
                            ' MIN and MAX take everything after the first "=", so "MIN=-10" gives
                            ' "-10", and any further "=" stays in the value instead of cutting it
                            ' as the other keys do.
                            ValoreMIN = en.Substring(en.IndexOf("=") + 1)
                        Case "MAX"
                            ValoreMAX = en.Substring(en.IndexOf("=") + 1)
                        Case "LBL"
                            EtichettaWeb = en.Split("=")(1)
                        Case "LBLIT"
                            EtichettaWeb_IT = en.Split("=")(1)
                        Case "LBLEN"
                            EtichettaWeb_EN = en.Split("=")(1)
                        Case "LBLES"
                            EtichettaWeb_ES = en.Split("=")(1)
                        Case "LBLRU"
                            EtichettaWeb_RU = en.Split("=")(1)
                        Case "LBLDE"
                            EtichettaWeb_DE = en.Split("=")(1)
                        Case "PV"
                            PaginaVisualizzazione = en.Split("=")(1)
                    End Select
                Next
            ' GE reads group, tag, active/inactive values and RO, but not UM, CV or ND.
            Case "GE"
                For Each en As String In stringa.Split(";")
                    Select Case en.Split("=")(0).ToUpper
                        Case "ID"
                            ID = en.Split("=")(1)
                        Case "GR"
                            Gruppo = en.Split("=")(1)
                        Case "GL"
                            GruppoLabel = en.Split("=")(1)
                        Case "TS"
                            TagStato = en.Split("=")(1)
                        Case "TC"
                            TagComando = en.Split("=")(1)
                        Case "VSA"
                            ValoreStatoAttivo = en.Split("=")(1)
                        Case "VCA"
                            ValoreComandoAttivazione = en.Split("=")(1)
                        Case "VSD"
                            ValoreStatoDisattivo = en.Split("=")(1)
                        Case "VCD"
                            ValoreComandoDisattivazione = en.Split("=")(1)
                        Case "LBL"
                            EtichettaWeb = en.Split("=")(1)
                        Case "LBLIT"
                            EtichettaWeb_IT = en.Split("=")(1)
                        Case "LBLEN"
                            EtichettaWeb_EN = en.Split("=")(1)
                        Case "LBLES"
                            EtichettaWeb_ES = en.Split("=")(1)
                        Case "LBLRU"
                            EtichettaWeb_RU = en.Split("=")(1)
                        Case "LBLDE"
                            EtichettaWeb_DE = en.Split("=")(1)
                        Case "PV"
                            PaginaVisualizzazione = en.Split("=")(1)
                        Case "RO"
                            SolaLettura = en.Split("=")(1)
                    End Select
                Next
            ' VA reads its heating/cooling tags and values plus ID and labels. It has no PV case,
            ' so PaginaVisualizzazione keeps its current value.
            Case "VA" 'Variabile AVC
                For Each en As String In stringa.Split(";")
                    Select Case en.Split("=")(0).ToUpper
                        Case "ID"
                            ID = en.Split("=")(1)
                        Case "TSR"
                            VATagRiscaldamento = en.Split("=")(1)
                        Case "TSC"
                            VATagRaffreddamento = en.Split("=")(1)
                        Case "VSR"
                            VAValoreRiscaldamento = en.Split("=")(1)
                        Case "VSC"
                            VAValoreRaffreddamento = en.Split("=")(1)
                        Case "LBL"
                            EtichettaWeb = en.Split("=")(1)
                        Case "LBLIT"
                            EtichettaWeb_IT = en.Split("=")(1)
                        Case "LBLEN"
                            EtichettaWeb_EN = en.Split("=")(1)
                        Case "LBLES"
                            EtichettaWeb_ES = en.Split("=")(1)
                        Case "LBLRU"
                            EtichettaWeb_RU = en.Split("=")(1)
                        Case "LBLDE"
                            EtichettaWeb_DE = en.Split("=")(1)
                    End Select
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Builds "Tipo:" followed by KEY=value; pairs, each pair ending with ";" including the last.
    ''' The common part is ID, the six labels and PV, followed by the type-specific pairs. The ID
    ''' pair uses the idtag argument, not the ID field. A Tipo outside the cases gets only the
    ''' common part. Example for TR with idtag "7", label "Temp" and other defaults:
    ''' "TR:ID=7;LBL=Temp;LBLIT=;LBLEN=;LBLES=;LBLRU=;LBLDE=;PV=0;UM=;CV=;ND=0;TS=;".
    ''' </summary>
    Public Function GetString(idtag As String, Optional TemplateString As Boolean = False) As String
        Dim Stringa As String = ""
        ' Tipo is written as it stands, although the branches below compare it in upper case.
        Stringa = Tipo & ":"
        Stringa = Stringa & "ID" & Sep1 & idtag & Sep2
        Stringa = Stringa & "LBL" & Sep1 & EtichettaWeb & Sep2
        Stringa = Stringa & "LBLIT" & Sep1 & EtichettaWeb_IT & Sep2
        Stringa = Stringa & "LBLEN" & Sep1 & EtichettaWeb_EN & Sep2
        Stringa = Stringa & "LBLES" & Sep1 & EtichettaWeb_ES & Sep2
        Stringa = Stringa & "LBLRU" & Sep1 & EtichettaWeb_RU & Sep2
        Stringa = Stringa & "LBLDE" & Sep1 & EtichettaWeb_DE & Sep2
        Stringa = Stringa & "PV" & Sep1 & PaginaVisualizzazione & Sep2
        Select Case Tipo.ToUpper
            Case "TR" 'Trendato
                Stringa = Stringa & "UM" & Sep1 & UM & Sep2
                Stringa = Stringa & "CV" & Sep1 & Conversione & Sep2
                Stringa = Stringa & "ND" & Sep1 & Decimali & Sep2
                ' With TemplateString True, tag references are written with empty values while
                ' every other setting is kept, so the text carries the setup without binding it to
                ' tags.
                If (TemplateString = True) Then
                    Stringa = Stringa & "TS" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TS" & Sep1 & TagStato & Sep2
                End If
            Case "SP" 'SetPoint
                Stringa = Stringa & "UM" & Sep1 & UM & Sep2
                Stringa = Stringa & "CV" & Sep1 & Conversione & Sep2
                Stringa = Stringa & "ND" & Sep1 & Decimali & Sep2
                Stringa = Stringa & "UD" & Sep1 & UPDown & Sep2
                Stringa = Stringa & "SV" & Sep1 & StepVariazione & Sep2
                If (TemplateString = True) Then
                    Stringa = Stringa & "TS" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TS" & Sep1 & TagStato & Sep2
                End If
                If (TemplateString = True) Then
                    Stringa = Stringa & "TC" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TC" & Sep1 & TagComando & Sep2
                End If
                ' MIN and MAX are written verbatim. SplitValues reads them back whole even if they
                ' contain "=".
                Stringa = Stringa & "MIN" & Sep1 & ValoreMIN & Sep2
                Stringa = Stringa & "MAX" & Sep1 & ValoreMAX & Sep2
            Case "AI" 'Analogico in ingresso
                Stringa = Stringa & "UM" & Sep1 & UM & Sep2
                Stringa = Stringa & "CV" & Sep1 & Conversione & Sep2
                Stringa = Stringa & "ND" & Sep1 & Decimali & Sep2
                If (TemplateString = True) Then
                    Stringa = Stringa & "TS" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TS" & Sep1 & TagStato & Sep2
                End If
            Case "AO" 'Analogico in uscita
                Stringa = Stringa & "UM" & Sep1 & UM & Sep2
                Stringa = Stringa & "CV" & Sep1 & Conversione & Sep2
                Stringa = Stringa & "ND" & Sep1 & Decimali & Sep2
                Stringa = Stringa & "UD" & Sep1 & UPDown & Sep2
                Stringa = Stringa & "SV" & Sep1 & StepVariazione & Sep2
                If (TemplateString = True) Then
                    Stringa = Stringa & "TS" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TS" & Sep1 & TagStato & Sep2
                End If
                If (TemplateString = True) Then
                    Stringa = Stringa & "TC" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TC" & Sep1 & TagComando & Sep2
                End If
                Stringa = Stringa & "MIN" & Sep1 & ValoreMIN & Sep2
                Stringa = Stringa & "MAX" & Sep1 & ValoreMAX & Sep2
            ' GE writes no UM, CV or ND, matching what SplitValues reads for it.
            Case "GE" 'Gruppo exclusivo
                Stringa = Stringa & "GR" & Sep1 & Gruppo & Sep2
                Stringa = Stringa & "GL" & Sep1 & GruppoLabel & Sep2
                If (TemplateString = True) Then
                    Stringa = Stringa & "TS" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TS" & Sep1 & TagStato & Sep2
                End If
                If (TemplateString = True) Then
                    Stringa = Stringa & "TC" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TC" & Sep1 & TagComando & Sep2
                End If
                Stringa = Stringa & "VSA" & Sep1 & ValoreStatoAttivo & Sep2
                Stringa = Stringa & "VCA" & Sep1 & ValoreComandoAttivazione & Sep2
                Stringa = Stringa & "VSD" & Sep1 & ValoreStatoDisattivo & Sep2
                Stringa = Stringa & "VCD" & Sep1 & ValoreComandoDisattivazione & Sep2
                ' RO is written only for GE, so SolaLettura of other types is never saved.
                Stringa = Stringa & "RO" & Sep1 & SolaLettura & Sep2
            Case "VA" 'Variabile AVC
                ' Both VA read tags are blanked in template mode, while the two active values VSR
                ' and VSC are always written.
                If (TemplateString = True) Then
                    Stringa = Stringa & "TSR" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TSR" & Sep1 & VATagRiscaldamento & Sep2
                End If
                If (TemplateString = True) Then
                    Stringa = Stringa & "TSC" & Sep1 & "" & Sep2
                Else
                    Stringa = Stringa & "TSC" & Sep1 & VATagRaffreddamento & Sep2
                End If
                Stringa = Stringa & "VSR" & Sep1 & VAValoreRiscaldamento & Sep2
                Stringa = Stringa & "VSC" & Sep1 & VAValoreRaffreddamento & Sep2
        End Select
        Return Stringa
    End Function

    ''' <summary>
    ''' Returns False as soon as a character is one of | ; : =, since ";" and "=" separate entries
    ''' and pairs and ":" follows Tipo in GetString's output. An empty or whitespace-only value
    ''' counts as allowed. Example: "°C" returns True, and "m/s;" returns False at index 3.
    ''' </summary>
    Private Function CheckAllowedChars(Valore As String) As Boolean
        If (Valore.Trim = "") Then Return True
        Dim i As Integer
        Dim vietati As String = "|;:="
        For i = 0 To (Valore.Length - 1)
            If (vietati.Contains(Valore.Substring(i, 1)) = True) Then
                Return False
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows a critical message box and returns
    ''' False, so the user sees one problem at a time. True means every check for the type passed.
    ''' Needs an interactive session because of MsgBox. For every type the web label must be
    ''' non-blank and free of the forbidden characters.
    ''' </summary>
    Public Function CheckData() As Boolean
        Try
            ' Trim and ToUpper below throw if the string is Nothing, and the outer Catch then
            ' turns that into a silent False.
            If (EtichettaWeb.Trim = "") Then
                MsgBox("Inserire un valore per l'etichetta WEB", MsgBoxStyle.Critical)
                Return False
            End If
            If (CheckAllowedChars(EtichettaWeb) = False) Then
                MsgBox("Caratteri ammessi per l'etichetta WEB non validi (|;:=", MsgBoxStyle.Critical)
                Return False
            End If
            Select Case Tipo.ToUpper
                Case "TR", "AI" 'Trendato
                    ' The read tag must be non-empty. Its characters are not checked.
                    If (TagStato = "") Then
                        MsgBox("Inserire un valore per il tag di lettura", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (CheckAllowedChars(UM) = False) Then
                        MsgBox("Caratteri ammessi per l'unità di misura non validi (|;:=", MsgBoxStyle.Critical)
                        Return False
                    End If
                    ' Conversione is optional, but when set it must parse as a Double under the
                    ' current culture settings. The parsed value itself is discarded.
                    If (Conversione <> "") Then
                        Try
                            Dim Conv As Double = Double.Parse(Conversione)
                        Catch ex As Exception
                            MsgBox("Inserire un valore numerico per la conversione", MsgBoxStyle.Critical)
                            Return False
                        End Try
                    End If

                Case "SP", "AO" 'Setpoint
                    If (TagStato = "") Then
                        MsgBox("Inserire un valore per il tag di lettura", MsgBoxStyle.Critical)
                        Return False
                    End If
                    ' SP and AO need a command tag as well as a read tag.
                    If (TagComando = "") Then
                        MsgBox("Inserire un valore per il tag di comando", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (CheckAllowedChars(UM) = False) Then
                        MsgBox("Caratteri ammessi per l'unità di misura non validi (|;:=", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (Conversione <> "") Then
                        Try
                            Dim Conv As Double = Double.Parse(Conversione)
                        Catch ex As Exception
                            MsgBox("Inserire un valore numerico per la conversione", MsgBoxStyle.Critical)
                            Return False
                        End Try
                    End If
                    ' StepVariazione is optional here, but when present it must parse as a Double.
                    If (StepVariazione <> "") Then
                        Try
                            Dim stepvar As Double = Double.Parse(StepVariazione)
                        Catch ex As Exception
                            MsgBox("Inserire un valore numerico per lo step di variazione", MsgBoxStyle.Critical)
                            Return False
                        End Try
                    End If
                    ' Only UPDown "1" makes the step mandatory, and any other UD value leaves it
                    ' optional.
                    If (UPDown = "1") Then
                        If (StepVariazione = "") Then
                            MsgBox("Inserire un valore numerico per lo step di variazione", MsgBoxStyle.Critical)
                            Return False
                        End If
                    End If
                Case "GE" 'Gruppo exclusivo
                    If (TagStato = "") Then
                        MsgBox("Inserire un valore per il tag di lettura", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (TagComando = "") Then
                        MsgBox("Inserire un valore per il tag di comando", MsgBoxStyle.Critical)
                        Return False
                    End If
                    ' Gruppo is optional. When set it must parse as an Integer, for example "2"
                    ' passes and "2.5" fails, and then a group label is required that passes the
                    ' character check.
                    If (Gruppo <> "") Then
                        Try
                            Dim grup As Integer = Integer.Parse(Gruppo)
                        Catch ex As Exception
                            MsgBox("Inserire un valore numerico intero per il gruppo", MsgBoxStyle.Critical)
                            Return False
                        End Try
                        If (GruppoLabel.Trim = "") Then
                            MsgBox("Inserire un valore per l'etichetta del gruppo", MsgBoxStyle.Critical)
                            Return False
                        End If
                        If (CheckAllowedChars(GruppoLabel) = False) Then
                            MsgBox("Caratteri ammessi per l'etichetta del gruppo non validi (|;:=", MsgBoxStyle.Critical)
                            Return False
                        End If
                    End If
                    ' ValoreStatoAttivo may be empty but must not contain the separator
                    ' characters.
                    If (CheckAllowedChars(ValoreStatoAttivo) = False) Then
                        MsgBox("Caratteri ammessi per il valore dello stato attivo non validi (|;:=", MsgBoxStyle.Critical)
                        Return False
                    End If
                ' VA requires both read tags and both active values. The two values must also be
                ' free of the forbidden characters.
                Case "VA"
                    If (VATagRiscaldamento = "") Then
                        MsgBox("Inserire un valore per il tag di lettura di riscaldamento", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (VATagRaffreddamento = "") Then
                        MsgBox("Inserire un valore per il tag di lettura di raffreddamento", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (VAValoreRiscaldamento = "") Then
                        MsgBox("Inserire un valore per il valore dello stato attivo di riscaldamento", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (CheckAllowedChars(VAValoreRiscaldamento) = False) Then
                        MsgBox("Caratteri ammessi per il valore dello stato attivo riscaldamento non validi (|;:=", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (VAValoreRaffreddamento = "") Then
                        MsgBox("Inserire un valore per il valore dello stato attivo di raffreddamento", MsgBoxStyle.Critical)
                        Return False
                    End If
                    If (CheckAllowedChars(VAValoreRaffreddamento) = False) Then
                        MsgBox("Caratteri ammessi per il valore dello stato attivo raffreddamento non validi (|;:=", MsgBoxStyle.Critical)
                        Return False
                    End If
            End Select
            Return True
        Catch ex As Exception
            ' Any unexpected exception during the checks returns False without showing a message.
            Return False
        End Try
    End Function
End Class
