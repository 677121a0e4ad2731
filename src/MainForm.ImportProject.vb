Imports OmniconDBE.DBObjects
Imports System.Text
Imports FarPoint.Win.Spread
Imports System.Resources

Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when no MDI child form is open; otherwise it warns and stops. With no children
    ''' open, ModGlobali.ImportaDBIniziale is called only if the user answers Yes to the Yes/No
    ''' prompt.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripButton.Click, NewToolStripMenuItem.Click, _
        NewWindowToolStripMenuItem.Click

        If MdiChildren.Length > 0 Then
            MsgBox(ModGlobali.dd("ID_MSGMAF0001"), MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            If MsgBox(ModGlobali.dd("ID_MSGMAF0002"), MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                Call ModGlobali.ImportaDBIniziale()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Empties each listed table in array order with an unfiltered delete. The first exception
    ''' stops the loop, shows its message and returns False, so the tables before it have already
    ''' been emptied. True is returned only when every delete went through.
    ''' </summary>
    Private Function CancellaDati() As Boolean
        Dim CancTables() As String = {"Tbl_Tags", "tbl_driverdesc", "tbl_devices", "tbl_menu", _
                                      "tbl_ListaControlli", "Tbl_Scenari", "Tbl_ScenariAna", _
                                      "Tbl_ScenariSetRequests", "Tbl_ScheduledActions", _
                                      "Tbl_Scripts", "Tbl_DevBlocks", "Tbl_Mappe"}
        Dim s As String
        Try
            For i As Integer = 0 To CancTables.Length - 1
                s = "delete from " & CancTables(i)
                ModGlobali.cu.execQuery(s)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

        Return True

    End Function

    ' This function will match Informix date time from: "yyyy-MM-ddTHH:mm:ss.fffffzzzzzz"
    ' Into Microsoft SQL Server date: "convert(datetime, 'yyyy-MM-dd HH:mm:ss', 20)"
    Public Function ConvertiSeData(ADate As String) As String

        ' Match Informix Date type
        Dim sInformixFormat As String = "(\d{4}-\d{2}-\d{2})(T)(\d{2}:\d{2}:\d{2})(.\d*){0,1}([\+-])(\d{2}:\d{2})"
        Dim InformixMatch As New System.Text.RegularExpressions.Regex(sInformixFormat)
        Dim ReturnDate As String = ADate
        Dim Matched As System.Text.RegularExpressions.Match = InformixMatch.Match(ADate)

        ' The pattern is not anchored, so a match anywhere in the input counts and the text around
        ' it is dropped. Only group 1 (date) and group 3 (time) are kept; the fraction and the
        ' offset are discarded. For example, '1234-56-78T12:34:56.789+01:00' becomes '1234-56-78
        ' 12:34:56'.
        If Matched.Success Then
            ReturnDate = "'" & Matched.Groups(1).Value & " " & _
                        Matched.Groups(3).Value & "'"
        Else
            ' Both branches return a value already wrapped in single quotes, and the import worker
            ' splices it straight into an INSERT. Callers must not add their own quotes.
            ReturnDate = "'" & ModGlobali.FormattaStringaSql(ADate) & "'"
        End If

        Return ReturnDate

    End Function

    ''' <summary>
    ''' WorkerImportDBFromFile expects e.Argument to be an Object array whose first element is the
    ''' file name, which is the shape built here.
    ''' </summary>
    Public Sub ImportDBFromFile(fn As String)
        Dim args As Object() = {fn}
        ModGlobali.WorkerReset()
        AddHandler ModGlobali.BackWorker.DoWork, AddressOf WorkerImportDBFromFile
        ModGlobali.WaitStart(ModGlobali.dd(""), ModGlobali.dd("ID_MSGMAF0003"), False, args)

    End Sub

End Class
