Imports System.Runtime.Serialization.Formatters.Binary

Module GalteroMAP
    Public Const tblmappe = "idmap"
    ''' <summary>
    ''' Replaces progetto with the object graph deserialized from the progetto column of tbl_mappe;
    ''' if the query fails, no bytes come back or deserialization throws, a message is shown and
    ''' progetto keeps what it held on entry.
    ''' </summary>
    Public Sub ApriProgettoGalteroMap(ByRef progetto As ProgettoGalteroMap)
        Dim sReader As FirebirdSql.Data.FirebirdClient.FbDataReader
        Dim myreader As FirebirdSql.Data.FirebirdClient.FbDataReader

        Dim reader As FirebirdSql.Data.FirebirdClient.FbDataReader
        Dim cmd As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim MemorySetValue As Long
        Dim buffer() As Byte
        Dim FormatConverter As BinaryFormatter
        Dim totImage As Int32
        Dim n_chunk As Int32
        Dim nomefile As String

        Try
            cmd = cu.GetCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = "select progetto from tbl_mappe"
            ' SequentialAccess streams each column instead of buffering the whole row.
            myreader = cmd.ExecuteReader(CommandBehavior.SequentialAccess)
        Catch ex As Exception
            MsgBox("Errore in apertura progetto: " + ex.Message)
            Exit Sub
        End Try

        ' Bytes from every returned row are appended here in row order, so with several rows their
        ' concatenation is deserialized as one graph.
        Dim str As New System.IO.MemoryStream()
        While (myreader.Read())
            Try
                ' Passing Nothing as the buffer makes GetBytes return the field's total length
                ' without copying, which sizes the buffer for the second call.
                MemorySetValue = myreader.GetBytes(0, 0, Nothing, 0, Integer.MaxValue)
                buffer = New Byte((MemorySetValue)) {}
                MemorySetValue = myreader.GetBytes(0, 0, buffer, 0, MemorySetValue) 'Get the image as unbroken chunk.
                str.Write(buffer, 0, MemorySetValue)
            Catch ex As Exception
                ' A read failure closes reader and stream and leaves progetto untouched.
                myreader.Close()
                str.Close()
                MsgBox("Errore in apertura progetto: " + ex.Message)
                Exit Sub
            End Try
        End While
        myreader.Close()

        FormatConverter = New BinaryFormatter
        ' The binder is asked for each type named in the stream, so one disallowed type aborts the
        ' whole Deserialize call and lands in the catch below.
        FormatConverter.Binder = New ProgettoBinder
        ' Writing left the position at the end; without rewinding, Deserialize would find no bytes
        ' to read.
        str.Seek(0, IO.SeekOrigin.Begin)
        If str.Length > 0 Then
            Try
                progetto = CType(FormatConverter.Deserialize(str), ProgettoGalteroMap)
            Catch ex As Exception
                MsgBox("Errore in apertura progetto: " + ex.Message)
            End Try
        End If

        str.Close()
    End Sub

    ''' <summary>
    ''' Fills progetto in four passes: maps in ordine order, then their controls, then each map's
    ''' picture, then the background picture of Tbl_Mappe row '1'. The two picture passes catch
    ''' their own errors, so a picture failure keeps what earlier passes added, while an error in
    ''' the first two passes leaves the sub.
    ''' </summary>
    Public Sub readMapFromDb(ByRef progetto As ProgettoGalteroMap)

        Dim PathBase As String = ""

        Dim successo As Boolean = False
        PathBase = cu.GetConnString()


        Dim risultato As System.Data.DataSet = New Data.DataSet
        Dim comando As String = ""
        comando = "select * from tbl_mappeambienti order by ordine"
        cu.readQuery(comando, risultato)
        For Each rowAmbiente As Data.DataRow In risultato.Tables(0).Rows
            progetto.MappaAggiungi(rowAmbiente("id"), rowAmbiente("idtelecamera"), rowAmbiente("descrizione"), "", "", "", "", "", "")
        Next

        Dim condizioni As String = ""
        Dim risultatoControlli As System.Data.DataSet = New Data.DataSet

        ' COALESCE turns NULL columns, including those of controls with no matching
        ' tbl_listacontrolli row in the left join, into empty strings, so the checks and arguments
        ' below never see DBNull; ParametriLayout and TipoControllo are not coalesced.
        comando = "select idoggetto,COALESCE(ambienteid,'') as ambienteid,COALESCE(controlloid,'') as controlloid,COALESCE(location,'') as location,COALESCE(tbl_listacontrolli.descrizione,'') as nome,COALESCE(tbl_listacontrolli.icona,'') as Tipo,ParametriLayout,TipoControllo"
        comando = comando & " from tbl_mappecontrolli"
        comando = comando & " left join tbl_listacontrolli on tbl_mappecontrolli.controlloid=tbl_listacontrolli.idcontrollo"
        cu.readQuery(comando, risultatoControlli)
        For Each rowAmbiente As Data.DataRow In risultatoControlli.Tables(0).Rows
            Dim x As Double = 0
            Dim y As Double = 0
            ' location holds "x;y": for "120.5;40" x becomes 120.5 and y 40 through VB's
            ' culture-aware string-to-Double conversion, while an empty location leaves both at 0.
            ' A non-empty value without a semicolon makes the (1) index throw out of this sub.
            If rowAmbiente.Item("location").ToString <> "" Then
                x = rowAmbiente.Item("location").ToString.Split(";")(0)
                y = rowAmbiente.Item("location").ToString.Split(";")(1)
            End If
            progetto.ControlloAggiungi(rowAmbiente.Item("idoggetto"), rowAmbiente.Item("ambienteid"), rowAmbiente.Item("controlloid"), rowAmbiente.Item("nome"), rowAmbiente.Item("tipo"), x, y, IIf(IsDBNull(rowAmbiente.Item("ParametriLayout")), "", rowAmbiente.Item("ParametriLayout")), rowAmbiente.Item("TipoControllo"))
        Next

        Try
            Using ctn As New FirebirdSql.Data.FirebirdClient.FbConnection(PathBase)
                ctn.Open()
                Dim dscamb As New Data.DataSet
                ' The list comes through cu, while each blob is fetched again by id through ctn,
                ' one query per map that has an image.
                cu.readQuery("select id,immagine from tbl_mappeambienti", dscamb)
                For Each rowAmbiente As Data.DataRow In dscamb.Tables(0).Rows
                    If (Not (IsDBNull(rowAmbiente("immagine")))) Then
                        Dim cmd As New FirebirdSql.Data.FirebirdClient.FbCommand("select immagine from Tbl_MappeAmbienti where id=@id")
                        cmd.Parameters.AddWithValue("@id", CStr(rowAmbiente("id")))
                        cmd.Connection = ctn
                        Dim image_buffer() As Byte = DirectCast(cmd.ExecuteScalar(), Byte())
                        Dim stream_image As New System.IO.MemoryStream()
                        ' The stream is not disposed, since an Image built by FromStream needs its
                        ' stream open for as long as the image is used.
                        stream_image.Write(image_buffer, 0, image_buffer.Length)

                        Dim imm As Image = Image.FromStream(stream_image, True)
                        progetto.SetImage(imm, rowAmbiente("id"), False)
                    End If
                Next
                ctn.Close()
            End Using
        Catch ex As Exception
            ' One failing image stops the loop; images already set on earlier maps remain.
            MsgBox(dd("ID_MSGIMED029") & " " & ex.Message, MsgBoxStyle.Critical)
        End Try

        'Prelevo l'immagine dalla prima mappa
        Try
            Using ctn As New FirebirdSql.Data.FirebirdClient.FbConnection(PathBase)
                ctn.Open()
                Dim cmd As FirebirdSql.Data.FirebirdClient.FbCommand
                Dim act_ds As System.Data.DataSet = New Data.DataSet
                ' If row '1' does not exist ExecuteScalar yields Nothing, which the IsNothing
                ' check catches; an empty blob is skipped by the length check.
                cmd = New FirebirdSql.Data.FirebirdClient.FbCommand("select COALESCE(immaginesfondo,'') from Tbl_Mappe where id='1'")
                cmd.Connection = ctn
                Dim buffer() As Byte = DirectCast(cmd.ExecuteScalar(), Byte())
                If Not (IsNothing(buffer)) Then
                    If (buffer.GetLength(0) > 0) Then
                        Dim stream As New System.IO.MemoryStream()
                        stream.Write(buffer, 0, buffer.Length)
                        Dim sfondoImmagine As Image = Image.FromStream(stream, True)
                        progetto.ImmagineSfondo = sfondoImmagine
                    End If
                End If
                ctn.Close()
            End Using
        Catch ex As Exception
            MsgBox(dd("ID_MSGIMED030") & " " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the stored project bring back only the types a map project is made of; any other type
    ''' stops the reading with an error.
    ''' </summary>
    Private Class ProgettoBinder
        Inherits System.Runtime.Serialization.SerializationBinder
        ''' <summary>
        ''' Resolves the requested name to a Type and, for an array, judges its element type, so
        ''' Int32() passes exactly as Int32 would. A name that cannot be resolved gives Nothing and
        ''' is rejected as well.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim t As Type = Type.GetType(typeName & ", " & assemblyName)
            Dim el As Type = If(t IsNot Nothing AndAlso t.IsArray, t.GetElementType(), t)
            ' Allowed are types from the assembly that defines ProgettoGalteroMap, primitives,
            ' enums and the listed framework types; a constructed generic such as a List(Of T)
            ' resolves to a framework assembly and is rejected.
            If el Is Nothing OrElse Not (el.Assembly Is GetType(ProgettoGalteroMap).Assembly OrElse el.IsPrimitive OrElse el.IsEnum OrElse _
                el Is GetType(String) OrElse el Is GetType(Object) OrElse el Is GetType(Version) OrElse el Is GetType(ArrayList) OrElse el Is GetType(DataTable) OrElse el Is GetType(Bitmap)) Then
                Throw New System.Runtime.Serialization.SerializationException(typeName)
            End If
            Return t
        End Function
    End Class

End Module
