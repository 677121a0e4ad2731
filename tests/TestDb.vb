<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's global engine on the test database (127.0.0.1, alias domo),
''' emptying tables, and running a job on a UI thread of its own whose modal boxes are answered.
''' </summary>
Public Module TestDb
    ''' <summary>The texts of the message boxes answered during the last SuFinestra.</summary>
    Public ReadOnly Messaggi As New List(Of String)

    ''' <summary>Connects the program's engine as File > Connect does (language Italian unless set).</summary>
    Public Sub Connetti()
        If Modulo.cLing Is Nothing Then Modulo.cLing = New Modulo.Lingua(1)
        If Modulo.cu Is Nothing Then Modulo.cu = New OmniconDBE.DBEngine("localhost", "domo", "DOMOUSR", "<password>", 2, False)
    End Sub

    Public Sub Svuota(ByVal ParamArray tabelle() As String)
        Connetti()
        For Each t As String In tabelle
            Modulo.cu.execQuery("DELETE FROM " & t)
        Next
    End Sub

    Public Sub Esegui(ByVal sql As String)
        Connetti()
        Modulo.cu.execQuery(sql)
    End Sub

    Public Function Leggi(ByVal sql As String) As DataTable
        Connetti()
        Dim ds As New DataSet
        Modulo.cu.readQuery(sql, ds)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Runs job on a new STA thread, as the program's UI thread. Every modal box it shows is
    ''' closed with risposta (message boxes; other dialogs get Cancel unless given in dialoghi),
    ''' the wait window as soon as its job is over. Fails when the job takes over secondi.
    ''' </summary>
    Public Sub SuFinestra(ByVal job As Action, Optional ByVal risposta As DialogResult = DialogResult.OK,
                          Optional ByVal secondi As Integer = 60, Optional ByVal dialoghi As Func(Of Form, DialogResult) = Nothing)
        Dim errore As Exception = Nothing
        Messaggi.Clear()
        Dim t As New Threading.Thread(
            Sub()
                Modulo.WaitForm = New WaitForm
                Dim timer As New Timer With {.Interval = 100}
                AddHandler timer.Tick, Sub() RispondiDialoghi(risposta, dialoghi)
                timer.Start()
                Try
                    job()
                Catch ex As Exception
                    errore = ex
                Finally
                    timer.Stop()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        If Not t.Join(secondi * 1000) Then
            t.Abort()
            Throw New TimeoutException("the job did not end: " & String.Join(" / ", Messaggi))
        End If
        If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
    End Sub

    Private Sub RispondiDialoghi(ByVal risposta As DialogResult, ByVal dialoghi As Func(Of Form, DialogResult))
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is WaitForm Then
                If CType(f, WaitForm).btOk.Visible Then f.Hide()
            ElseIf f.Modal AndAlso f.Visible Then
                Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If campo IsNot Nothing Then
                    Messaggi.Add(CStr(campo.GetValue(f)))
                    f.DialogResult = risposta
                Else
                    f.DialogResult = If(dialoghi Is Nothing, DialogResult.Cancel, dialoghi(f))
                End If
            End If
        Next
    End Sub
End Module
