' Keeps a map project in memory: a table of maps, a table of controls placed on those maps linked
' by AmbienteID, and a list of Immagini entries keyed by map ID. Methods add, remove, reorder and
' query rows by walking the tables and comparing IDs. Deleting or moving a map also updates its
' controls or its image entry. Most failures are caught, shown with MsgBox and reported as a False
' result. Column names are written in mixed case because DataTable column lookup falls back to a
' case-insensitive match.
Option Explicit On

<Serializable()> _
Public Class ProgettoGalteroMap
    ''' <summary>
    ''' One row per placed control; AmbienteID holds the ID of the map row it belongs to, and
    ''' Location holds "X;Y" text.
    ''' </summary>
    Public TabellaControlli As New DataTable
    Public TabellaAmbienti As New DataTable
    ''' <summary>
    ''' Holds Immagini objects; SetImage updates an existing entry for a map instead of adding a
    ''' second one.
    ''' </summary>
    Public ListaImmagini As New ArrayList
    Public ImmagineSfondo As Image = Nothing
    Public ImmagineSfondoPath As String = ""
    ''' <summary>
    ''' Set only by ControlloModifica and ControlloRimuovi; adding controls, moving them or changing
    ''' maps leaves it unchanged.
    ''' </summary>
    Public ProjectChanged As Boolean = False

    ''' <summary>
    ''' Columns are added without a type, so the DataTable makes them String and numbers such as
    ''' MapType or coordinates are stored as text.
    ''' </summary>
    Public Sub New()
        TabellaAmbienti.Columns.Add("ID")
        TabellaAmbienti.Columns.Add("Descrizione")
        TabellaAmbienti.Columns.Add("DSC1")
        TabellaAmbienti.Columns.Add("DSC2")
        TabellaAmbienti.Columns.Add("DSC4")
        TabellaAmbienti.Columns.Add("DSC7")
        TabellaAmbienti.Columns.Add("DSC8")
        TabellaAmbienti.Columns.Add("IDTelecamera")
        TabellaAmbienti.Columns.Add("Ordine")
        TabellaAmbienti.Columns.Add("MapType")
        TabellaControlli.Columns.Add("IDOggetto")
        TabellaControlli.Columns.Add("AmbienteID")
        TabellaControlli.Columns.Add("ControlloID")
        TabellaControlli.Columns.Add("TagID")
        TabellaControlli.Columns.Add("TagTipo")
        TabellaControlli.Columns.Add("Nome")
        TabellaControlli.Columns.Add("Location")
        TabellaControlli.Columns.Add("value")
        TabellaControlli.Columns.Add("valueprev")
        TabellaControlli.Columns.Add("MinValue")
        TabellaControlli.Columns.Add("MaxValue")
        TabellaControlli.Columns.Add("AmbienteDBE")
        TabellaControlli.Columns.Add("ParametriLayout")
        TabellaControlli.Columns.Add("TipoControllo")
    End Sub

    ''' <summary>
    ''' Removes the map row, its controls and its image. It returns True also when no map has that
    ''' ID, and False only for a blank ID or an exception.
    ''' </summary>
    Public Function MappaRimuovi(ByVal ID As String) As Boolean
        Try
            If ID.Trim <> "" Then
                Dim row As DataRow
                For Each row In TabellaAmbienti.Rows
                    If row("id") = ID Then
                        Try
                            ' Walks backwards so RemoveAt does not shift rows that have not been
                            ' checked yet.
                            For i As Integer = TabellaControlli.Rows.Count - 1 To 0 Step -1
                                If TabellaControlli.Rows(i)("ambienteid") = ID Then
                                    TabellaControlli.Rows.RemoveAt(i)
                                End If
                            Next
                            DeleteImage(ID)
                            ' The method returns straight after Delete, so the For Each over the
                            ' same Rows collection is not continued after it changes.
                            row.Delete()
                            Return True
                        Catch ex As Exception
                            MsgBox("Errore eliminazione Mappa: " & ex.Message)
                            Return False
                        End Try
                    End If
                Next
                Return True
            Else
                MsgBox("Eliminazione Mappa: ID obbligatorio")
                Return False
            End If
        Catch ex As Exception
            MsgBox("Errore eliminazione Mappa: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends a map row without checking for an existing ID, so duplicates are accepted. Ordine is
    ''' not set and stays DBNull.
    ''' </summary>
    Public Function MappaAggiungi(ByVal ID As String, _
                                  ByVal IDTelecamera As String, _
                                  ByVal MapType As Integer, _
                                  Optional ByVal Descrizione As String = "", _
                                  Optional ByVal DSC1 As String = "", _
                                  Optional ByVal DSC2 As String = "", _
                                  Optional ByVal DSC4 As String = "", _
                                  Optional ByVal DSC7 As String = "", _
                                  Optional ByVal DSC8 As String = "") As Boolean
        Try
            If ID.Trim <> "" Then
                Dim row As DataRow
                row = TabellaAmbienti.NewRow
                row("Id") = ID
                row("Descrizione") = Descrizione
                row("DSC1") = DSC1
                row("DSC2") = DSC2
                row("DSC4") = DSC4
                row("DSC7") = DSC7
                row("DSC8") = DSC8
                row("idtelecamera") = IDTelecamera
                row("MapType") = MapType
                TabellaAmbienti.Rows.Add(row)
                Return True
            Else
                MsgBox("Aggiunta Mappa: ID obbligatorio")
                Return False
            End If
        Catch ex As Exception
            MsgBox("Errore Aggiunta Mappa: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the image of the first entry for the map, or Nothing when there is none.
    ''' </summary>
    Public Function GetImage(ByVal IDAmbiente As String) As Image
        For Each image As Immagini In ListaImmagini
            If image.idambiente = IDAmbiente Then
                Return image.image
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Three-state result: 1 means the entry is flagged as modified, 0 means an entry exists
    ''' without the flag, and 2 means the map has no entry.
    ''' </summary>
    Public Function ImageIsNew(ByVal IDAmbiente As String) As Byte
        For Each image As Immagini In ListaImmagini
            If image.idambiente = IDAmbiente Then
                If image.FlgImmagineModificata Then
                    Return 1
                Else
                    Return 0
                End If
            End If
        Next
        Return 2
    End Function

    ''' <summary>
    ''' Replaces the image of an existing entry, or appends a new entry. The flag is always
    ''' overwritten with FlagNewImage, so a call that uses the default False clears an earlier True.
    ''' </summary>
    Public Function SetImage(ByVal Immagine As Image, ByVal idambiente As String, Optional ByVal FlagNewImage As Boolean = False) As Boolean
        Dim FlagInsert As Boolean = False
        For Each image As Immagini In ListaImmagini
            If image.idambiente = idambiente Then
                FlagInsert = True
                image.image = Immagine
                image.FlgImmagineModificata = FlagNewImage
                Return True
            End If
        Next
        Try
            If FlagInsert = False Then
                Dim img As New Immagini
                img.image = Immagine
                img.idambiente = idambiente
                img.FlgImmagineModificata = FlagNewImage
                ListaImmagini.Add(img)
                Return True
            End If
        Catch ex As Exception
            MsgBox("Errore in aggiunta immagine in ambiente: '" & idambiente & "' :" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes "1" into IDTelecamera of the row whose ID equals idMappa when selected is True, and
    ''' "0" into every other row. For example, idMappa 3 with selected False sets all rows to "0".
    ''' </summary>
    Public Sub SetDefault(ByVal idMappa As Integer, ByVal selected As Boolean)
        Dim rw As DataRow
        For Each rw In Me.TabellaAmbienti.Rows
            If rw("ID") = idMappa And selected Then
                rw("IDTelecamera") = "1"
            Else
                rw("IDTelecamera") = "0"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes only the first matching entry and returns at once, before the fixed loop bound can
    ''' go past the shortened list. It returns True whether or not an entry was found.
    ''' </summary>
    Private Function DeleteImage(ByVal idAmbiente As String) As Boolean
        Try
            Dim i As Integer
            For i = 0 To ListaImmagini.Count - 1
                If CType(ListaImmagini(i), Immagini).idambiente = idAmbiente Then
                    ListaImmagini.RemoveAt(i)
                    Return True
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox("Errore in eliminazione immagine mappa: " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the row index of the map. It also returns 0 when the map is not found, so a caller
    ''' cannot tell that case from a match in the first row.
    ''' </summary>
    Public Function TrovaAmbiente(ByVal Ambiente As String) As Integer
        Dim i As Integer
        For i = 0 To TabellaAmbienti.Rows.Count - 1
            If TabellaAmbienti.Rows(i)("id") = Ambiente Then
                Return i
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' TagID, value, valueprev, MinValue, MaxValue and AmbienteDBE stay DBNull. The map ID is not
    ''' checked against TabellaAmbienti.
    ''' </summary>
    Public Function ControlloAggiungi(ByVal idOggetto As String, _
                                      ByVal IDAmbiente As String, _
                                      ByVal IDControllo As String, _
                                      ByVal Nome As String, _
                                      ByVal TIPO As String, _
                                      ByVal X As Double, _
                                      ByVal Y As Double, _
                                      ByVal ParametriLayout As String, _
                                      ByVal TipoControllo As String) As Boolean
        Try
            Dim row As DataRow
            row = TabellaControlli.NewRow
            row("idoggetto") = idOggetto
            row("ambienteid") = IDAmbiente
            row("controlloid") = IDControllo
            ' ToString uses the current culture, so X 12.5 and Y 40 give "12.5;40", or "12,5;40"
            ' under a comma-decimal culture. XOggetto and YOggetto read the value back under the
            ' same culture.
            row("location") = X.ToString & ";" & Y.ToString
            row("nome") = Nome
            row("tagtipo") = TIPO
            row("ParametriLayout") = ParametriLayout
            row("TipoControllo") = TipoControllo
            TabellaControlli.Rows.Add(row)
            Return True
        Catch ex As Exception
            MsgBox("Erore in aggiunta controllo: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the named column on the first control with this ID. An unknown column name throws, and
    ''' the error is caught and returns False. It also returns True when no control matches.
    ''' </summary>
    Public Function ControlloModifica(ByVal idOggetto As String, ByVal NomeColonna As String, ByVal Valore As String) As Boolean
        Try
            For Each row As DataRow In TabellaControlli.Rows
                If row("idoggetto") = idOggetto Then
                    row(NomeColonna) = Valore
                    ProjectChanged = True
                    Return True
                End If
            Next
        Catch ex As Exception
            MsgBox("Errore in eliminazione controllo: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Deletes the first matching control and returns at once, so the enumeration does not go on
    ''' after the collection has changed.
    ''' </summary>
    Public Function ControlloRimuovi(ByVal idOggetto As String) As Boolean
        Try
            For Each row As DataRow In TabellaControlli.Rows
                If row("idoggetto") = idOggetto Then
                    row.Delete()
                    ProjectChanged = True
                    Return True
                End If
            Next
        Catch ex As Exception
            MsgBox("Errore in eliminazione controllo: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Maps a row index to its ID. An out-of-range index raises an exception that is swallowed, and
    ''' the method then returns "".
    ''' </summary>
    Public Function TrovaMappa(ByVal MappaAttiva As Integer) As String
        Try
            Return TabellaAmbienti.Rows(MappaAttiva)("id")
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Returns ParametriLayout of the first matching control, or "" when none matches.
    ''' </summary>
    Public Function OggettoLeggiParametriLayout(ByVal idOggetto As String) As String
        For Each row As DataRow In TabellaControlli.Rows
            If row("idoggetto") = idOggetto Then
                Return row("ParametriLayout")
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Unlike the other lookups, this updates every row with a matching ID. It always returns True.
    ''' </summary>
    Public Function OggettoMemorizzaCoordinate(ByVal idoggetto As String, ByVal X As Double, ByVal Y As Double) As Boolean
        Dim rw As DataRow
        For Each rw In Me.TabellaControlli.Rows
            If rw("idoggetto") = idoggetto Then
                rw("location") = X.ToString & ";" & Y.ToString
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Takes the text before ";" in Location and converts it to Double late-bound. For example,
    ''' "12.5;40" gives 12.5. With no match the function reaches its end without a Return and gives
    ''' 0.
    ''' </summary>
    Public Function XOggetto(ByVal idoggetto As String) As Double
        For Each rw As DataRow In Me.TabellaControlli.Rows
            If rw("idoggetto") = idoggetto Then
                Return rw("location").ToString.Split(";"c)(0)
            End If
        Next
    End Function

    ''' <summary>
    ''' Same as XOggetto but takes the part after ";". For example, "12.5;40" gives 40.
    ''' </summary>
    Public Function YOggetto(ByVal idoggetto As String) As Double
        For Each rw As DataRow In Me.TabellaControlli.Rows
            If rw("idoggetto") = idoggetto Then Return rw("location").ToString.Split(";"c)(1)
        Next
    End Function

    ''' <summary>
    ''' Moves a map one place up or down by copying its row, removing the original and inserting the
    ''' copy. Ordine is not copied. The method always returns True.
    ''' </summary>
    Public Function MappaMuovi(ByVal idambiente As String, ByVal Su As Boolean) As Boolean
        Dim i As Integer
        For i = 0 To TabellaAmbienti.Rows.Count - 1
            Dim rowa As DataRow
            Dim j As Integer
            Dim imgTemp As Image
            Dim objImmagine As Immagini
            If TabellaAmbienti.Rows(i)("id") = idambiente Then
                rowa = TabellaAmbienti.NewRow
                rowa(0) = TabellaAmbienti.Rows(i)(0)
                rowa(1) = TabellaAmbienti.Rows(i)(1)
                rowa("IDTelecamera") = TabellaAmbienti.Rows(i)("IDTelecamera")
                rowa("DSC1") = TabellaAmbienti.Rows(i)("DSC1")
                rowa("DSC2") = TabellaAmbienti.Rows(i)("DSC2")
                rowa("DSC4") = TabellaAmbienti.Rows(i)("DSC4")
                rowa("DSC7") = TabellaAmbienti.Rows(i)("DSC7")
                rowa("DSC8") = TabellaAmbienti.Rows(i)("DSC8")
                rowa("MapType") = TabellaAmbienti.Rows(i)("MapType")
                TabellaAmbienti.Rows.RemoveAt(i)

                If Su Then
                    TabellaAmbienti.Rows.InsertAt(rowa, i - 1)
                Else
                    ' The row count has already dropped by one. For example, with 3 rows and i =
                    ' 1, Count is 2 and i + 1 = 2 > 1, so the row is appended and ends up at index
                    ' 2. With i = 0, it is inserted at index 1.
                    If i + 1 > TabellaAmbienti.Rows.Count - 1 Then
                        TabellaAmbienti.Rows.Add(rowa)
                    Else
                        TabellaAmbienti.Rows.InsertAt(rowa, i + 1)
                    End If
                End If

                ' The image entry is moved by its own position j in ListaImmagini, not by the
                ' map's index, so list order and table order only stay aligned if they matched
                ' before the move.
                For j = 0 To ListaImmagini.Count - 1
                    If CType(ListaImmagini(j), Immagini).idambiente = idambiente Then
                        imgTemp = CType(ListaImmagini(j), Immagini).image
                        objImmagine = New Immagini
                        objImmagine.image = imgTemp
                        objImmagine.idambiente = idambiente
                        objImmagine.FlgImmagineModificata = CType(ListaImmagini(j), Immagini).FlgImmagineModificata
                        ListaImmagini.RemoveAt(j)
                        If Su Then
                            ' Math.Max keeps an entry that is already first at position 0.
                            ListaImmagini.Insert(Math.Max(j - 1, 0), objImmagine)
                            Exit For
                        Else
                            If j + 1 > ListaImmagini.Count - 1 Then
                                ListaImmagini.Add(objImmagine)
                            Else
                                ListaImmagini.Insert(j + 1, objImmagine)
                            End If
                            Exit For
                        End If

                    End If
                Next
                ' Stops the outer loop once the map is handled; without this, a row moved down to
                ' i + 1 would be matched again and moved a second time.
                Exit For

            End If
        Next
        Return True
    End Function
End Class
