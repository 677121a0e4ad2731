' A Windows Forms editor for Lua scripts kept as rows of tbl_scripts, with a ScintillaNET control
' for the code and a check box for the run mode. LoadData fills a DataSet and the combo box in the
' same order, so combo index i always names row i of ds.Tables(0). AggiornaCampi copies the
' selected row into the editor and takes a snapshot in ScriptText and checkvalue. Closing,
' switching script or starting a new one compares the editor with that snapshot and offers
' SalvaScript. Nuovo switches to insert mode, and only a save or an undo leaves it.
Imports OmniConDBE
Imports ScintillaNET

Public Class ScriptEditor

    Dim classe As New FunzioniDBE
    ''' <summary>
    ''' True from Nuovo until the insert is saved or undone; while set, closing is refused and the
    ''' selection-change save prompt is skipped.
    ''' </summary>
    Dim FlagNuovo As Boolean = False
    ''' <summary>
    ''' Holds the script rows; its first table must stay in step with cmbScript.Items, because rows
    ''' are looked up by the combo's index.
    ''' </summary>
    Dim ds As New DataSet
    Dim Modificato As Boolean = False
    ''' <summary>
    ''' Raised while fields are filled in code, so chkEsegui_CheckedChanged does not count those
    ''' changes as user edits.
    ''' </summary>
    Dim Aggiornamento As Boolean = False
    ''' <summary>
    ''' ScriptText and checkvalue are the code and check state last loaded or saved; any difference
    ''' from the editor counts as unsaved work.
    ''' </summary>
    Dim ScriptText As String = ""
    Dim checkvalue As Integer = 0
    ''' <summary>
    ''' Index of the row now shown. It is needed because SelectedIndexChanged runs after the combo
    ''' has already moved, so saving the old script cannot use SelectedIndex.
    ''' </summary>
    Dim ComboSelectedIndex As Integer
    Dim stile As New Stile

    Private Sub ScriptEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FlagNuovo Then
            MsgBox("Operazione in corso.Impossibile chiudere", MsgBoxStyle.Exclamation)
            e.Cancel = True
            Exit Sub
        End If
        ' Or evaluates both sides, so a change to either the text or the check state alone brings
        ' up the prompt.
        If ScriptText <> Scintilla.Text Or checkvalue <> chkEsegui.CheckState Then
            If MsgBox("Salvare le modifiche ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' ClosingForm True saves to the database but skips updating the in-memory row,
                ' which is dropped with the form.
                SalvaScript(ComboSelectedIndex, True)
            End If
        End If
    End Sub

    Private Sub ScriptEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbScript.DropDownStyle = ComboBoxStyle.DropDownList
        Scintilla.Lexing.Lexer = Lexer.Lua
        ' With the BuiltInCustomUser order, the lua.xml beside the executable is applied after the
        ' built-in settings.
        Scintilla.ConfigurationManager.CustomLocation = My.Application.Info.DirectoryPath + "\lua.xml"
        Scintilla.ConfigurationManager.Language = "lua"
        Scintilla.ConfigurationManager.LoadOrder = ScintillaNET.Configuration.ConfigurationLoadOrder.BuiltInCustomUser
        Scintilla.Margins(0).Width = 20
        Scintilla.AutoComplete.AutomaticLengthEntered = True
        Scintilla.AutoComplete.AutoHide = True
        Scintilla.AutoComplete.CancelAtStart = True
        Scintilla.AutoComplete.DropRestOfWord = True
        Scintilla.AutoComplete.FillUpCharacters = ""
        Scintilla.AutoComplete.ImageSeparator = "?"c
        Scintilla.AutoComplete.IsCaseSensitive = False
        Scintilla.AutoComplete.ListSeparator = " "c
        Scintilla.AutoComplete.MaxHeight = 5
        Scintilla.AutoComplete.MaxWidth = 0
        Scintilla.AutoComplete.SingleLineAccept = False
        Scintilla.AutoComplete.StopCharacters = ""
        ' LoadData runs before Colorize so the first script loaded is colored on its first
        ' display.
        Scintilla.AutoComplete.List.Sort()
        LoadData()
        Scintilla.Lexing.Colorize()
        BackColor = stile.WindowBackColor
        Font = FontDefault
    End Sub

    Private Sub LoadData()
        Aggiornamento = True
        ' The table and the items are both emptied, so the reloaded rows and list entries match
        ' index for index.
        ds.Tables.Clear()
        cmbScript.Items.Clear()
        cu.readQuery("select * from tbl_scripts order by scriptdescription", ds)
        For Each dr As DataRow In ds.Tables(0).Rows
            cmbScript.Items.Add(dr("ScriptDescription"))
        Next
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' Items.Clear left no selection, so setting 0 raises SelectedIndexChanged, which
                ' runs the save check and AggiornaCampi for the first row.
                cmbScript.SelectedIndex = 0
                Scintilla.Enabled = True
            Catch ex As Exception

            End Try
        Else
            ' With no rows the editor stays disabled until Nuovo enables it.
            Scintilla.Enabled = False
        End If
        AggiornaCampi()

        ToolBarButton1.ToolTipText = CDBText("ID_MSGSCE0011")
        ToolBarButton2.ToolTipText = CDBText("ID_MSGSCE0013")
        ToolBarButton3.ToolTipText = CDBText("ID_MSGSCE0015")
        ToolBarButton4.ToolTipText = CDBText("ID_MSGSCE0017")
        ToolBarButton6.ToolTipText = CDBText("ID_MSGSCE0019")
        Label1.Text = CDBText("ID_MSGSCE0020")
        Label2.Text = CDBText("ID_MSGSCE0021")
        Me.Text = CDBText("ID_MSGSCE0022")

        Aggiornamento = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        classe.IsRunning = False
    End Sub

    Private Sub Elimina()
        If ds.Tables(0).Rows.Count > 0 Then
            Dim ds1 As New DataSet
            Dim flag As Boolean = True
            ' Finds tags whose ScriptToExecute refers to the selected script's idscript, to warn
            ' before deleting a script still in use.
            cu.readQuery("select ScriptToExecute from tbl_tags where ScriptToExecute='" & ds.Tables(0).Rows(cmbScript.SelectedIndex)("idscript") & "'", ds1)
            If ds1.Tables(0).Rows.Count > 0 Then
                If MsgBox(CDBText("ID_MSGSCE0001"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                ' After the in-use warning has been accepted, flag False skips the generic
                ' confirmation, so the user answers exactly one prompt.
                flag = False
            End If
            If flag = True Then
                If MsgBox(CDBText("ID_MSGSCE0002"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            End If
            Try
                ' Referencing tags are set to -1 before the row is deleted.
                cu.execQuery("update tbl_tags set ScriptToExecute=-1 where ScriptToExecute='" & ds.Tables(0).Rows(cmbScript.SelectedIndex)("idscript") & "'")
                cu.execQuery("delete from tbl_scripts where idscript='" & ds.Tables(0).Rows(cmbScript.SelectedIndex)("idscript") & "'")
                ' Edits of the deleted script are dropped, so the reload asks nothing about them.
                ScriptText = Scintilla.Text
                checkvalue = chkEsegui.CheckState
                MsgBox(CDBText("ID_MSGSCE0003"))
                LoadData()
            Catch ex As Exception
                MsgBox(CDBText("ID_MSGSCE0004", ex.Message), MsgBoxStyle.Critical)
            End Try
        Else
            MsgBox(CDBText("ID_MSGSCE0005"), MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "ELIMINA"
                Elimina()
            Case "SALVA"
                SalvaScript(ComboSelectedIndex)
            Case "ANNULLA"
                AnnullaModifiche()
            Case "ESCI"
                Me.Close()
        End Select
    End Sub

    Private Sub AnnullaModifiche()
        If MsgBox(CDBText("ID_MSGSCE0006"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If FlagNuovo = True Then
                LoadData()
                FlagNuovo = False
                cmbScript.DropDownStyle = ComboBoxStyle.DropDownList
            Else
                AggiornaCampi()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list is cleared and made editable so a new name can be typed. FlagNuovo blocks closing
    ''' and save prompts until the insert is saved or undone. Unsaved edits of the script shown are
    ''' offered for saving first, as on a selection change.
    ''' </summary>
    Private Sub Nuovo()
        ' Rows.Count is checked first because with an empty table the editor holds no loaded
        ' script to save.
        If ds.Tables(0).Rows.Count > 0 And (ScriptText <> Scintilla.Text Or checkvalue <> chkEsegui.CheckState) Then
            If MsgBox("Salvare le modifiche ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SalvaScript(ComboSelectedIndex)
            End If
        End If
        FlagNuovo = True
        cmbScript.DropDownStyle = ComboBoxStyle.DropDown
        cmbScript.Items.Clear()
        cmbScript.Text = ""
        PulisciCampi()
        StatoBarra("INSERIMENTO")
        cmbScript.Focus()
        Scintilla.Enabled = True

    End Sub

    Private Sub PulisciCampi()
        chkEsegui.Checked = False
        Scintilla.Text = ""
    End Sub

    ''' <summary>
    ''' For a new record, any row with the same description is a duplicate; for an edit, only a row
    ''' with that description and a different idscript counts, so the edited row does not match
    ''' itself.
    ''' </summary>
    Private Function RecordDoppio(ByVal FlagNuovo As Boolean)
        Dim dsCheck As New DataSet
        If FlagNuovo = True Then
            ' Quotes in the typed name are doubled so a name like O'Brien stays inside the SQL
            ' string literal.
            cu.readQuery("select * from tbl_scripts where scriptdescription='" + cmbScript.Text.Replace("'", "''") + "'", dsCheck)
        Else
            cu.readQuery("select * from tbl_scripts where scriptdescription='" + cmbScript.Text.Replace("'", "''") + "' and idscript <> '" + ds.Tables(0).Rows(cmbScript.SelectedIndex)("idscript").ToString.Replace("'", "''") + "'", dsCheck)
        End If


        If dsCheck.Tables(0).Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub SalvaScript(ByVal ComboIndex As Integer, Optional ByVal ClosingForm As Boolean = False)
        If ControllaCampi() = True Then
            If FlagNuovo = True Then
                If Not (RecordDoppio(True)) Then
                    Dim desc As String = ""
                    desc = cmbScript.Text
                    ' The run mode is stored as 1 when chkEsegui is checked and as 2 otherwise.
                    Dim modoes As Integer = 2
                    If chkEsegui.Checked = True Then modoes = 1
                    cu.execQuery("insert into tbl_scripts (scriptdescription,scriptcode,modoesecuzione) values ('" + cmbScript.Text.Replace("'", "''") + "','" + Scintilla.Text.Replace("'", "''") + "','" & modoes & "')")
                    ' The reload rebuilds the list in description order, so the new row's position
                    ' is not known ahead of time. Its name is then set as the combo text while the
                    ' combo is still editable, before the fields are refreshed.
                    LoadData()
                    cmbScript.Text = desc
                    AggiornaCampi()
                    FlagNuovo = False
                    ' The combo goes back to a fixed list only after the new name has been
                    ' matched.
                    cmbScript.DropDownStyle = ComboBoxStyle.DropDownList
                    MsgBox(CDBText("ID_MSGSCE0007"))
                Else
                    MsgBox(CDBText("ID_MSGSCE0008"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
            Else
                If Not (RecordDoppio(False)) Then
                    Dim modoes As Integer = 2
                    If chkEsegui.Checked = True Then modoes = 1
                    ' Only the code and run mode are written, and the row is found through
                    ' ComboIndex, the index shown before any selection change.
                    cu.execQuery("update tbl_scripts set scriptcode='" + Scintilla.Text.Replace("'", "''") + "',modoesecuzione='" & modoes & "' where idscript='" & ds.Tables(0).Rows(ComboIndex).Item("idscript") & "'")
                    If ClosingForm = False Then
                        ds.Tables(0).Rows(ComboIndex).Item("scriptcode") = Scintilla.Text
                        If chkEsegui.Checked = True Then
                            ds.Tables(0).Rows(ComboIndex).Item("ModoEsecuzione") = 1
                        Else
                            ' The in-memory row gets 0 when unchecked; AggiornaCampi checks only
                            ' for 1, so 0 and 2 both show as unchecked.
                            ds.Tables(0).Rows(ComboIndex).Item("ModoEsecuzione") = 0
                        End If
                    End If
                    ' Updating the snapshot makes the just-saved text the new baseline, so the
                    ' next comparison finds nothing unsaved.
                    ScriptText = Scintilla.Text
                    checkvalue = chkEsegui.CheckState
                Else
                    MsgBox(CDBText("ID_MSGSCE0008"), MsgBoxStyle.Critical)
                    Exit Sub
                End If
                FlagNuovo = False
                MsgBox(CDBText("ID_MSGSCE0009"), MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Function ControllaCampi() As Boolean
        ' Only an empty name is rejected; uniqueness is left to RecordDoppio.
        If cmbScript.Text = "" Then
            MsgBox(CDBText("ID_MSGSCE0010"), MsgBoxStyle.Critical)
            cmbScript.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub AggiornaCampi()
        Aggiornamento = True
        ' Fields are cleared first, so a null ScriptCode or ModoEsecuzione leaves them empty or
        ' unchecked.
        PulisciCampi()
        If ds.Tables(0).Rows.Count > 0 Then
            StatoBarra("VISUALIZZAZIONE")
            Try
                ' With SelectedIndex -1, Rows(-1) throws and the empty Catch keeps the cleared
                ' fields.
                If IsDBNull(ds.Tables(0).Rows(cmbScript.SelectedIndex).Item("ModoEsecuzione")) = False Then
                    If ds.Tables(0).Rows(cmbScript.SelectedIndex).Item("ModoEsecuzione") = 1 Then
                        chkEsegui.Checked = True
                    End If
                End If
            Catch ex As Exception

            End Try
            Try
                If IsDBNull(ds.Tables(0).Rows(cmbScript.SelectedIndex).Item("ScriptCode")) = False Then
                    Scintilla.Text = ds.Tables(0).Rows(cmbScript.SelectedIndex).Item("ScriptCode")
                    ScriptText = Scintilla.Text
                    checkvalue = chkEsegui.CheckState
                    ' The snapshot is taken after both fields are set; checkvalue must read the
                    ' state set just above.
                    Modificato = False
                End If
            Catch ex As Exception

            End Try
        Else
            StatoBarra("TABELLAVUOTA")
        End If
        ' Recorded after every refresh, so the next save targets the row now displayed.
        ComboSelectedIndex = cmbScript.SelectedIndex
        Aggiornamento = False
    End Sub

    Private Sub cmbScript_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScript.SelectedIndexChanged
        ' In insert mode the combo is emptied and retyped, so selection events there must not
        ' prompt to save.
        If (ScriptText <> Scintilla.Text Or checkvalue <> chkEsegui.CheckState) And FlagNuovo = False Then
            If MsgBox("Salvare le modifiche ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Saves the previously shown row via ComboSelectedIndex; AggiornaCampi then loads
                ' the newly selected one whatever the answer.
                SalvaScript(ComboSelectedIndex)
            End If
        End If
        AggiornaCampi()
    End Sub

    Private Sub StatoBarra(ByVal Stato As String)
        ' Each state sets the Enabled flag of buttons 0, 1, 2, 3 and 5; index 4 is left unchanged.
        Select Case UCase(Stato)
            Case "TABELLAVUOTA"
                ToolBar.Buttons(0).Enabled = True
                ToolBar.Buttons(1).Enabled = False
                ToolBar.Buttons(2).Enabled = False
                ToolBar.Buttons(3).Enabled = False
                ' With an empty table only buttons 0 and 5 are usable.
                ToolBar.Buttons(5).Enabled = True
            Case "INSERIMENTO"
                ToolBar.Buttons(0).Enabled = False
                ToolBar.Buttons(1).Enabled = True
                ToolBar.Buttons(2).Enabled = True
                ToolBar.Buttons(3).Enabled = False
                ' In insert mode only buttons 1 and 2 stay enabled.
                ToolBar.Buttons(5).Enabled = False
            Case "VISUALIZZAZIONE"
                ToolBar.Buttons(0).Enabled = True
                ToolBar.Buttons(1).Enabled = True
                ToolBar.Buttons(2).Enabled = True
                ToolBar.Buttons(3).Enabled = True
                ToolBar.Buttons(5).Enabled = True
        End Select
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Scintilla.Commands.Execute(BindableCommand.ZoomIn)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Scintilla.Commands.Execute(BindableCommand.ZoomOut)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Scintilla.Commands.Execute(CType(10001, BindableCommand))
    End Sub

    Private Sub Scintilla_CharAdded(ByVal sender As Object, ByVal e As ScintillaNET.CharAddedEventArgs) Handles Scintilla.CharAdded
        ' Line-break characters (10 and 13) do not open the list.
        If Asc(e.Ch) <> 10 And Asc(e.Ch) <> 13 Then
            Dim CurrentPos As Integer = Scintilla.NativeInterface.GetCurrentPos
            Dim WordStartPos As Integer = Scintilla.NativeInterface.WordStartPosition(CurrentPos, True)
            ' Passes the count already typed: with the caret at 15 and the word starting at 12,
            ' three characters are matched against the list.
            Scintilla.AutoComplete.Show(CurrentPos - WordStartPos)
        End If
    End Sub

    ''' <summary>
    ''' Set by KeyDown and cleared by KeyUp on the Ctrl key, so the wheel zooms only while Ctrl is
    ''' held.
    ''' </summary>
    Private ctrl_pressed As Boolean = False

    Private Sub Scintilla_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Scintilla.KeyDown
        If e.KeyCode = Keys.ControlKey Then
            ctrl_pressed = True
        End If
    End Sub

    Private Sub Scintilla_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Scintilla.KeyPress
    End Sub

    Private Sub Scintilla_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Scintilla.KeyUp
        If e.KeyCode = Keys.ControlKey Then
            ctrl_pressed = False
        End If

    End Sub

    Private Sub Scintilla_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Scintilla.MouseWheel
        If ctrl_pressed Then
            ' A positive Delta (wheel turned away from the user) zooms in; zero or negative zooms
            ' out.
            If e.Delta > 0 Then
                Scintilla.Commands.Execute(BindableCommand.ZoomIn)
            Else
                Scintilla.Commands.Execute(BindableCommand.ZoomOut)
            End If
        End If

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Scintilla
            ' Applies the same autocomplete options as the form load.
            .AutoComplete.AutomaticLengthEntered = True
            .AutoComplete.AutoHide = True
            .AutoComplete.CancelAtStart = True
            .AutoComplete.DropRestOfWord = True
            .AutoComplete.FillUpCharacters = ""
            .AutoComplete.ImageSeparator = "?"c
            .AutoComplete.IsCaseSensitive = False
            .AutoComplete.ListSeparator = " "c
            .AutoComplete.MaxHeight = 5
            .AutoComplete.MaxWidth = 0
            .AutoComplete.SingleLineAccept = False
            .AutoComplete.StopCharacters = ""
        End With

    End Sub

    Private Sub chkEsegui_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEsegui.CheckedChanged
        If Not Aggiornamento Then
            ' Only a user toggle marks the script as modified, because fills done in code hold
            ' Aggiornamento True.
            Modificato = True
        End If
    End Sub

End Class
