' Handles grid events on the Punti form. Button clicks in columns 9 and 23 open dialogs that are
' seeded from the clicked row, and on OK their results are written back into that row. Closing a
' combo in column 3 or 20 passes the row to Modificariga, and closing one in column 26 passes it
' to ModificaRigaHakko. That method uses the column 26 value to choose which of columns 27–31 are
' editable, setting the lock state and back colour together.
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Drawing.Color
Imports System.Linq
Partial Public Class Punti
    Inherits System.Windows.Forms.Form

#Region "Variabili Privati"
#End Region

#Region "Sub & Function Private"
    ''' <summary>
    ''' Returns True only when the text has a dot, the part after the first dot parses to 1–16, and
    ''' the part before it parses as an integer. For example "3.16" passes, while "3.0", "3.17" and
    ''' "abc" fail. Any parse error gives False.
    ''' </summary>
    Private Function ControllaIndirizzoDuemmegi(ByVal Valore As String) As Boolean
        Try
            If Valore.Contains(".") Then
                ' Segments past the second are never checked, so "3.5.7" passes.
                If Integer.Parse(Valore.Split(".")(1)) <= 0 Or Integer.Parse(Valore.Split(".")(1)) > 16 Then Return False
                Dim Secondo As Integer = 0
                Try
                    Secondo = Integer.Parse(Valore.Split(".")(0))
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Griglia"

    Private Sub Griglia_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles Griglia.ButtonClicked
        Select Case e.Column
            Case 9
                ' The dialog gets columns 3, 0, 8 and 7. On OK, wComando goes to column 7 and
                ' wStato to column 8, and a cancel leaves the row unchanged.
                Dim g As New KnxIndirizzi(Griglia.ActiveSheet.Cells(e.Row, 3).Text, Griglia.ActiveSheet.Cells(e.Row, 0).Text, _
                                            Griglia.ActiveSheet.Cells(e.Row, 8).Text, Griglia.ActiveSheet.Cells(e.Row, 7).Text)
                If g.ShowDialog = DialogResult.OK Then
                    Griglia.ActiveSheet.Cells(e.Row, 7).Text = g.wComando
                    Griglia.ActiveSheet.Cells(e.Row, 8).Text = g.wStato
                End If
            Case 23
                ' On OK, column 22 is replaced with the dialog's Gruppi.
                Dim g As New WDBGruppi(Griglia.ActiveSheet.Cells(e.Row, 22).Text, Me.driverType)
                If g.ShowDialog = DialogResult.OK Then
                    Griglia.ActiveSheet.Cells(e.Row, 22).Text = g.Gruppi
                End If
        End Select

    End Sub

    Private Sub Griglia_ComboCloseUp(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles Griglia.ComboCloseUp
        Select Case e.Column
            Case 3, 20
                ' Requires a selected tree node whose Tag holds an integer.
                Modificariga(e.Row, Integer.Parse(CStr(TreeView1.SelectedNode.Tag)))
            Case 26
                ModificaRigaHakko(e.Row)
        End Select
    End Sub

    Private Sub ModificaRigaHakko(ByVal riga As Integer)
        DatiModificati = True
        Dim Tipo As Integer
        ' Tipo starts at 999, so if column 26 cannot be read, neither case matches and the locks
        ' stay as they were.
        Tipo = 999
        Try
            Tipo = Griglia.ActiveSheet.Cells(riga, 26).Value
        Catch ex As Exception
        End Try
        Select Case Tipo
            ' With type 0, only column 27 is editable.
            Case 0
                Griglia.ActiveSheet.Cells(riga, 27).Locked = False
                Griglia.ActiveSheet.Cells(riga, 27).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 28).Locked = True
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 29).Locked = True
                Griglia.ActiveSheet.Cells(riga, 29).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 30).Locked = True
                Griglia.ActiveSheet.Cells(riga, 30).BackColor = ColorDisabled


                Griglia.ActiveSheet.Cells(riga, 31).Locked = True
                Griglia.ActiveSheet.Cells(riga, 31).BackColor = ColorDisabled

            ' Type 1 is the inverse: column 27 is locked and columns 28–31 are editable.
            Case 1
                Griglia.ActiveSheet.Cells(riga, 27).Locked = True
                Griglia.ActiveSheet.Cells(riga, 27).BackColor = ColorDisabled
                Griglia.ActiveSheet.Cells(riga, 28).Locked = False
                Griglia.ActiveSheet.Cells(riga, 28).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 29).Locked = False
                Griglia.ActiveSheet.Cells(riga, 29).BackColor = ColorEnabled
                Griglia.ActiveSheet.Cells(riga, 30).Locked = False
                Griglia.ActiveSheet.Cells(riga, 30).BackColor = ColorEnabled


                Griglia.ActiveSheet.Cells(riga, 31).Locked = False
                Griglia.ActiveSheet.Cells(riga, 31).BackColor = ColorEnabled

        End Select


    End Sub

#End Region

End Class
