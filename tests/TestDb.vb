<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's global engine on the test database (127.0.0.1, alias domo),
''' emptying tables, and running a job on a UI thread of its own whose modal boxes are answered.
''' </summary>
Public Module TestDb
    ''' <summary>The texts of the message boxes answered during the last SuFinestra.</summary>
    Public ReadOnly Messaggi As New List(Of String)
    Private ReadOnly Risposte As New HashSet(Of Form)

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
    ''' closed with risposta (message boxes; other dialogs get Cancel unless dialoghi answers
    ''' them), the wait window as soon as its job is over. Fails when the job takes over secondi.
    ''' </summary>
    Public Sub SuFinestra(ByVal job As Action, Optional ByVal risposta As DialogResult = DialogResult.OK,
                          Optional ByVal secondi As Integer = 60, Optional ByVal dialoghi As Func(Of Form, DialogResult) = Nothing)
        Dim errore As Exception = Nothing
        Messaggi.Clear()
        Risposte.Clear()
        Dim t As New Threading.Thread(
            Sub()
                ' Mono hands every background job's completion to one hidden control, made on the
                ' first thread that used it: this job's thread must own it.
                Dim contesto As New WindowsFormsSynchronizationContext()
                Dim ui As New Control()
                ui.CreateControl()
                GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, ui)
                Threading.SynchronizationContext.SetSynchronizationContext(contesto)
                Modulo.WaitForm = New WaitForm
                ' Answered from a thread of its own: an answer may itself open a box.
                Dim timer As New Threading.Timer(Sub() RispondiDialoghi(risposta, dialoghi), Nothing, 100, 100)
                Try
                    job()
                Catch ex As Exception
                    errore = ex
                Finally
                    timer.Dispose()
                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        If Not t.Join(secondi * 1000) Then
            t.Abort()
            Throw New TimeoutException("the job did not end: " & String.Join(" / ", Messaggi))
        End If
        If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
    End Sub

    ''' <summary>
    ''' Each box is answered once, on its own thread (a job's worker may show one too); the wait
    ''' window is closed once its job is over.
    ''' </summary>
    Private Sub RispondiDialoghi(ByVal risposta As DialogResult, ByVal dialoghi As Func(Of Form, DialogResult))
        If Not Threading.Monitor.TryEnter(Risposte) Then Exit Sub
        Try
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If Risposte.Contains(f) OrElse f.IsDisposed OrElse Not f.IsHandleCreated Then Continue For
                If TypeOf f Is WaitForm Then
                    Dim w = CType(f, WaitForm)
                    If w.btOk.Visible Then w.BeginInvoke(Sub() If w.btOk.Visible AndAlso w.Visible Then w.Hide())
                ElseIf f.Modal AndAlso f.Visible Then
                    Risposte.Add(f)
                    Dim campo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    If campo IsNot Nothing Then Messaggi.Add(CStr(campo.GetValue(f)))
                    f.BeginInvoke(Sub()
                                      Dim r = If(campo IsNot Nothing, risposta, If(dialoghi Is Nothing, DialogResult.Cancel, dialoghi(f)))
                                      ' The answer may have closed the box already.
                                      If Not f.IsDisposed AndAlso f.Visible Then f.DialogResult = r
                                  End Sub)
                End If
            Next
        Catch ex As InvalidOperationException
            ' The list of windows changed while it was read: the next round sees it.
        Finally
            Threading.Monitor.Exit(Risposte)
        End Try
    End Sub
End Module
