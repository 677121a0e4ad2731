''' <summary>
''' Holds an editable home-map project: a table of floors, a table of labels tied to floors by
''' FloorID, and a list pairing floor IDs with images, all marked serializable so the whole object
''' graph can be saved together. Floors and labels are matched by their ID text, and labels keep
''' their position as an "X;Y" string. Floor order is the row order of TabellaFloors. Removing a
''' floor also removes its labels and its image.
''' </summary>
<Serializable()> _
Public Class ImmaginiHome
    Public image As Image
    Public FloorID As String = ""
End Class

<Serializable()> _
Public Class ProgettoHomeMap
    Public TabellaLabels As New DataTable()
    Public TabellaFloors As New DataTable
    ''' <summary>
    ''' Holds ImmaginiHome entries; GetImage, SetImage and DeleteImage each act on the first entry
    ''' with a given FloorID.
    ''' </summary>
    Public ListaImmagini As New ArrayList
    Public ImmagineSfondo As Image = Nothing
    Public ImmagineSfondoPath As String = ""
    ''' <summary>
    ''' Set by LabelModifica and LabelRimuovi in this class; other edits leave it unchanged.
    ''' </summary>
    Public F_Documento_Modificato As Boolean = False
   
    ''' <summary>
    ''' Columns are untyped. Lookups elsewhere use "id" and "location", which resolve
    ''' case-insensitively to ID and Location.
    ''' </summary>
    Sub New()
        TabellaFloors.Columns.Add("ID")
        TabellaFloors.Columns.Add("Descrizione")
        TabellaFloors.Columns.Add("Ordine")
        TabellaLabels.Columns.Add("ID")
        TabellaLabels.Columns.Add("IDAmbiente")
        TabellaLabels.Columns.Add("FloorID")
        TabellaLabels.Columns.Add("Nome")
        TabellaLabels.Columns.Add("Location")
    End Sub

    ''' <summary>
    ''' Returns True when the ID is not found as well as when the floor is removed; only a blank ID
    ''' or an error gives False, after a message box.
    ''' </summary>
    Public Function FloorRimuovi(ByVal ID As String) As Boolean
        Try
            If ID.Trim <> "" Then
                Try
                    ' Elimino i figli label
                    For Each da As DataRow In TabellaFloors.Rows
                        If da.Item("id") = ID Then
                            'Ho trovato il floor
                            Try
                                ' Walks backwards because RemoveAt shifts later rows down; a
                                ' forward loop would skip the row after each removal.
                                For i As Integer = TabellaLabels.Rows.Count - 1 To 0 Step -1
                                    If TabellaLabels.Rows(i).Item("FloorID") = ID Then
                                        TabellaLabels.Rows.RemoveAt(i)
                                    End If
                                Next
                                DeleteImage(ID)
                                ' Returning right after Delete keeps the For Each from continuing
                                ' over a collection that Delete may have changed, since an added
                                ' row is removed outright.
                                da.Delete()
                                Return True
                            Catch ex As Exception
                                MsgBox("Errore eliminazione Floor: " & ex.Message)
                                Return False
                            End Try
                        End If
                    Next
                    Return True
                Catch ex As Exception
                    MsgBox("Errore eliminazione Floor: " & ex.Message)
                    Return False
                End Try
            End If
            MsgBox("Eliminazione Floor: ID obbligatorio")
            Return False
        Catch ex As Exception
            MsgBox("Errore eliminazione Floor: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' There is no duplicate check: a second floor with the same ID is appended, and ID lookups
    ''' then find the first one.
    ''' </summary>
    Public Function FloorAggiungi(ByVal ID As String, Optional ByVal Descrizione As String = "") As Boolean
        Try
            If ID.Trim <> "" Then
                Dim dr As DataRow = TabellaFloors.NewRow
                dr("id") = ID
                dr("Descrizione") = Descrizione
                TabellaFloors.Rows.Add(dr)
                Return True
            End If
            MsgBox("Aggiunta Mappa: ID obbligatorio")
            Return False
        Catch ex As Exception
            MsgBox("Errore Aggiunta Mappa: " & ex.Message)
            Return False
        End Try
    End Function

    Public Function GetImage(ByVal FloorID As String) As Image
        For Each ImmagineHome As ImmaginiHome In ListaImmagini
            If ImmagineHome.FloorID = FloorID Then
                Return ImmagineHome.image
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' An existing entry is replaced in place so its list position is kept; otherwise a new entry
    ''' is appended.
    ''' </summary>
    Public Function SetImage(ByVal Immagine As Image, ByVal FloorID As String) As Boolean

        Dim ImmagineTrovata As Boolean
        ImmagineTrovata = False
        For Each ImmagineHome As ImmaginiHome In ListaImmagini
            If ImmagineHome.FloorID = FloorID Then
                ImmagineTrovata = True
                ImmagineHome.image = Immagine
                Return True
            End If
        Next

        Try
            If Not ImmagineTrovata Then
                Dim NewImghome As New ImmaginiHome
                NewImghome.image = Immagine
                NewImghome.FloorID = FloorID
                ListaImmagini.Add(NewImghome)
                Return True
            End If
        Catch ex As Exception
            MsgBox("Errore in aggiunta immagine in floor: '" & FloorID & "' :" & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes only the first match, and the immediate return also avoids reading past the
    ''' shortened list; finding nothing still returns True.
    ''' </summary>
    Private Function DeleteImage(ByVal FloorID As String) As Boolean
        Try
            For i As Integer = 0 To ListaImmagini.Count - 1
                If CType(ListaImmagini(i), ImmaginiHome).FloorID = FloorID Then
                    ListaImmagini.RemoveAt(i)
                    Return True
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox("Errore in eliminazione immagine floor: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the row index of the first floor with that ID, or 0 when none matches, which is the
    ''' same value as for the first floor.
    ''' </summary>
    Public Function TrovaFloor(ByVal IDFloor As String) As Integer
        For i As Integer = 0 To TabellaFloors.Rows.Count - 1
            If TabellaFloors.Rows(i).Item("id") = IDFloor Then ' il floor con l'id passato
                Return i
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Location is X and Y joined by ";" in the current culture, e.g. 12.5 and 40 give "12.5;40";
    ''' XOggetto and YOggetto parse it back with CDbl in that same culture.
    ''' </summary>
    Public Function LabelAggiungi(ByVal idOggetto As String, ByVal IDFloor As String, ByVal AmbienteID As String, ByVal Nome As String, ByVal TIPO As String, ByVal X As Double, ByVal Y As Double) As Boolean
        Try
            Dim dr As DataRow = TabellaLabels.NewRow

            dr("ID") = idOggetto
            dr("IDAmbiente") = AmbienteID
            dr("FloorID") = IDFloor
            dr("location") = X.ToString & ";" & Y.ToString
            dr("nome") = Nome

            TabellaLabels.Rows.Add(dr)

            Return True
        Catch ex As Exception
            MsgBox("Erore in aggiunta label: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets only the named column of the first label with that ID; an unknown column name throws
    ''' and is reported, while a missing ID still returns True.
    ''' </summary>
    Public Function LabelModifica(ByVal idOggetto As String, ByVal NomeColonna As String, ByVal Valore As String) As Boolean
        Try
            For Each da As DataRow In TabellaLabels.Rows
                If da.Item("ID") = idOggetto Then
                    ' Modifica solo la colonna della label presa in ingresso
                    da(NomeColonna) = Valore
                    F_Documento_Modificato = True
                    Return True
                End If
            Next
        Catch ex As Exception
            MsgBox("Errore in modifica label: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns right after Delete for the same reason as FloorRimuovi; a missing ID also returns
    ''' True.
    ''' </summary>
    Public Function LabelRimuovi(ByVal idOggetto As String) As Boolean
        Try
            For Each da As DataRow In TabellaLabels.Rows
                If da.Item("ID") = idOggetto Then
                    da.Delete()
                    F_Documento_Modificato = True
                    Return True
                End If
            Next
        Catch ex As Exception
            MsgBox("Errore in eliminazione label: " & ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Inverse of the String overload: maps a row index to its ID, or "" when the index is out of
    ''' range.
    ''' </summary>
    Public Function TrovaFloor(ByVal MappaAttiva As Integer) As String
        Try
            Return TabellaFloors.Rows(MappaAttiva).Item("ID")
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Updates every label with that ID, not only the first, and leaves F_Documento_Modificato
    ''' unchanged.
    ''' </summary>
    Public Function OggettoMemorizzaCoordinate(ByVal idoggetto As String, ByVal X As Double, ByVal Y As Double) As Boolean
        For Each da As DataRow In TabellaLabels.Rows
            If da("id") = idoggetto Then
                da("location") = X.ToString & ";" & Y.ToString
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Takes the part before ";"; with no matching label the function ends without Return and
    ''' yields 0.
    ''' </summary>
    Public Function XOggetto(ByVal idoggetto As String) As Double
        For Each da As DataRow In TabellaLabels.Rows
            If da.Item("id") = idoggetto Then
                Return CDbl(da.Item("location").ToString.Split(";")(0))
            End If
        Next
    End Function

    Public Function YOggetto(ByVal idoggetto As String) As Double
        For Each da As DataRow In TabellaLabels.Rows
            If da.Item("id") = idoggetto Then
                Return CDbl(da.Item("location").ToString.Split(";")(1))
            End If
        Next
    End Function

    ''' <summary>
    ''' Moves a floor one row by copying, removing and reinserting it. With floors A, B, C, moving B
    ''' up gives A, C and then B, A, C; moving C down appends it again, so it stays last. Always
    ''' returns True, even for an unknown ID.
    ''' </summary>
    Public Function FloorMuovi(ByVal FloorID As String, ByVal Su As Boolean) As Boolean
        For i As Integer = 0 To TabellaFloors.Rows.Count - 1
            If TabellaFloors.Rows(i).Item("id") = FloorID Then ' il floor con l'id passato
                ' Creo nuova riga 
                Dim newrow As DataRow = TabellaFloors.NewRow
                ' Only ID and Descrizione are copied; Ordine in the new row stays empty.
                newrow(0) = TabellaFloors.Rows(i).Item(0)
                newrow(1) = TabellaFloors.Rows(i).Item(1)
                ' Rimuovo il dataRow copiato
                TabellaFloors.Rows.RemoveAt(i)
                ' Lo inserisco nella posizione corretta del DatatTable
                If Su Then
                    TabellaFloors.Rows.InsertAt(newrow, Math.Max(i - 1, 0))
                Else
                    ' After the removal Count is one smaller, so i + 1 past the last index means
                    ' the floor was last or second to last and is appended: A, B, C with B moved
                    ' down gives A, C, B.
                    If i + 1 > TabellaFloors.Rows.Count - 1 Then
                        TabellaFloors.Rows.Add(newrow)
                    Else
                        TabellaFloors.Rows.InsertAt(newrow, i + 1)
                    End If
                End If

                'Carico la lista delle immagini
                For d As Integer = 0 To ListaImmagini.Count - 1
                    ' The image is moved one slot by its own index in ListaImmagini, using the
                    ' same rules as the floor row, whether or not that index equals the floor's.
                    If CType(ListaImmagini(d), ImmaginiHome).FloorID = FloorID Then ' il floor con l'id passato
                        ' Creo nuova riga 
                        Dim newimg As Image = CType(ListaImmagini(d), ImmaginiHome).image
                        Dim newimgobj As New ImmaginiHome
                        newimgobj.image = newimg
                        newimgobj.FloorID = FloorID

                        ' Rimuovo il dataRow copiato
                        ListaImmagini.RemoveAt(d)
                        ' Lo inserisco nella posizione corretta del DatatTable
                        If Su Then
                            ListaImmagini.Insert(Math.Max(d - 1, 0), newimgobj)
                        Else
                            If d + 1 > ListaImmagini.Count - 1 Then
                                ListaImmagini.Add(newimgobj)
                            Else
                                ListaImmagini.Insert(d + 1, newimgobj)
                            End If
                        End If
                        ' Stopping here matters because the list has just been modified;
                        ' continuing would test shifted indexes and could move the same entry
                        ' again.
                        Exit For
                    End If
                Next

                Exit For
            End If
        Next

        Return True

    End Function

End Class
