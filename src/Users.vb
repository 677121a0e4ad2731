Option Strict Off
Option Explicit On

''' <summary>
''' Manages application users that are stored as key/value rows in tbl_xparameters with PAR='USERS',
''' where IX1 is the user's numeric id and IX2 names a field. CaricaDati reads all those rows, folds
''' them into usr objects in htUsers keyed by the IX1 text, and fills the TreeView with one node per
''' user whose Tag is the integer id. Selecting a node runs AggiornaRecord to show that user, and
''' toolbar clicks route through ToolBar1_ButtonClick to Nuovo, Salva, Cancella or a reload, each
''' ending in a fresh CaricaDati. FlagNuovo carries the insert-or-edit choice from Nuovo to Salva,
''' and StatoBarra enables toolbar buttons for each state. The checkbox writes the
''' UserControlEnabled parameter, except while bInitializing is set during loading.
''' </summary>
Public Class Users

    ''' <summary>
    ''' Set only by Nuovo and cleared by every save, delete, cancel or reload; Salva reads it to
    ''' pick a new id instead of the selected node's id, and to treat any username match as a
    ''' duplicate.
    ''' </summary>
    Dim FlagNuovo As Boolean ' determinawhether its a new INSERT or just an empty form

    ''' <summary>
    ''' Reused by every CaricaDati call, which clears it before reading so rows from earlier loads
    ''' don't pile up.
    ''' </summary>
    Dim dsUsers As New DataSet

    Private SalvataggioInCorso As Boolean = False
    ''' <summary>
    ''' Starts True so the first CaricaDati can set the checkbox without its CheckedChanged handler
    ''' writing the value straight back.
    ''' </summary>
    Private bInitializing As Boolean = True


    ''' <summary>
    ''' One user assembled from several parameter rows, one row per field; enabled holds 1 or 0.
    ''' </summary>
    Public Class usr
        Public enabled As Integer
        Public name As String
        Public username As String
        Public password As String
        Public homepage As String
    End Class

    ''' <summary>
    ''' The combo's only listed choice; the combo's text is what Salva stores, whatever it holds.
    ''' </summary>
    Private HomePages() As String = {"ba.php"}

    ''' <summary>
    ''' Keys are the IX1 strings exactly as read from the table, values are usr objects; lookups
    ''' from a node convert its integer Tag back to text.
    ''' </summary>
    Private htUsers As New Hashtable

    Private Enum Statob
        ScorreRecord = 0
        Norecord = 1
        Nuovo = 2
        Categorie_NoCat = 3
        Abilita = 4
        Disabilita = 5
    End Enum

    ''' <summary>
    ''' The Try swallows any error while clearing, and the detail group is disabled either way;
    ''' callers that need editing enable it again afterwards.
    ''' </summary>
    Private Sub PulisciCampi()
        Try
            ErrorProvider1.Clear()
            chkNotActive.Checked = False
            txtUsername.Text = ""
            txtPassword.Text = ""
            txtConfirmPassword.Text = ""
            txtClearName.Text = ""
            cmbHomePage.SelectedIndex = -1
            cmbHomePage.Text = ""
        Catch ex As Exception
        End Try
        GroupBoxDettaglioUtente.Enabled = False
    End Sub

    ''' <summary>
    ''' Throws away all cached state and rebuilds the tree from the table, so every edit path ends
    ''' here instead of patching the tree.
    ''' </summary>
    Private Sub CaricaDati()
        Dim NodoFiglio As TreeNode
        '
        PulisciCampi()
        TreeView.SelectedNode = Nothing
        TreeView.Nodes.Clear()
        htUsers.Clear()
        FlagNuovo = False

        ' Guard raised so the checkbox assignment below does not trigger a save through
        ' cbEnableUsersManager_CheckedChanged.
        bInitializing = True
        Dim p As New Parameters("UserControlEnabled")
        p.Carica()
        If p.Valore = 1 Then
            cbEnableUsersManager.Checked = True
        Else
            cbEnableUsersManager.Checked = False
        End If
        bInitializing = False

        dsUsers.Clear()
        cu.readQuery("select IX1, IX2, VAL from tbl_xparameters where PAR='USERS'", dsUsers)
        For ri As Integer = 0 To dsUsers.Tables(0).Rows.Count - 1
            Dim strix1 As String
            Dim strix2 As String
            Dim strval As String
            Dim u As usr
            strix1 = dsUsers.Tables(0).Rows(ri).Item("IX1")
            strix2 = dsUsers.Tables(0).Rows(ri).Item("IX2")
            strval = dsUsers.Tables(0).Rows(ri).Item("VAL")
            ' Rows sharing an IX1 merge into one usr: rows (3, NAME, Ann) and (3, USERNAME, ann)
            ' give a single user 3 with both fields. An unrecognised IX2 is ignored, but its id
            ' still gets an entry.
            If htUsers.ContainsKey(strix1) Then
                u = htUsers(strix1)
            Else
                u = New usr
            End If
            Select Case UCase(strix2)
                Case "NAME"
                    u.name = strval
                Case "USERNAME"
                    u.username = strval
                Case "PASSWORD"
                    u.password = strval
                Case "ENABLED"
                    ' Any value other than the text "1" counts as disabled.
                    u.enabled = IIf(strval = "1", 1, 0)
                Case "HOMEPAGE"
                    u.homepage = strval
            End Select
            ' Needed for a newly created usr; for an existing one it stores the same reference
            ' again.
            htUsers(strix1) = u
        Next

        ' Hashtable enumeration order is not defined, so nodes are not sorted by id; inserting at
        ' the growing index just appends in that order.
        If htUsers.Count > 0 Then
            'Popolo il treevew
            TreeView.BeginUpdate()
            Dim current_node As Integer
            current_node = 0
            For Each chiave In htUsers.Keys
                Dim u As usr
                Dim iUserID As Integer
                u = htUsers(chiave)
                ' IX1 must be numeric text, or Parse throws and the load stops.
                iUserID = Int32.Parse(chiave)
                NodoFiglio = New TreeNode(u.username & " - " & u.name)
                ' Lookups later turn this integer back into text, so a user is found only if IX1
                ' was stored in that form, e.g. "7" and not "07".
                NodoFiglio.Tag = iUserID
                TreeView.Nodes.Insert(current_node, NodoFiglio)
                current_node = current_node + 1
            Next
            TreeView.EndUpdate()
            ' State 0 when users exist, state 1 when the table holds none.
            StatoBarra(ToolBar1, 0)
        Else
            StatoBarra(ToolBar1, 1)
        End If
    End Sub

    Private Sub Users_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolBarButton1.ToolTipText = MSGDEV("ID_MSGUSR011")
        ToolBarButton2.ToolTipText = MSGDEV("ID_MSGDEV0028")
        ToolBarButton3.ToolTipText = MSGDEV("ID_MSGDEV0030")
        ToolBarButton4.ToolTipText = MSGDEV("ID_MSGUSR012")
        ToolBarButton6.ToolTipText = MSGDEV("ID_MSGDEV0034")
        GroupBoxDettaglioUtente.Text = MSGDEV("ID_MSGUSR005")
        GroupBoxElencoUtenti.Text = MSGDEV("ID_MSGUSR014")
        lblClearName.Text = MSGDEV("ID_MSGUSR001")
        lblUsername.Text = MSGDEV("ID_MSGUSR002")
        lblPassword.Text = MSGDEV("ID_MSGUSR003")
        lblConfirm.Text = MSGDEV("ID_MSGUSR004")
        lblNotActive.Text = MSGDEV("ID_MSGUSR006")
        lblEnableUsersManager.Text = MSGDEV("ID_MSGUSR007")
        Me.Text = MSGDEV("ID_MSGUSR013")
        lblHomepage.Text = MSGDEV("ID_MSGUSR016")
        '
        StatoBarra(ToolBar1, 0)

        CaricaDati()
        ' if treeView is not empty then select the fist node (this is needed to force AfterSelect event)
        If TreeView.Nodes.Count > 0 Then
            TreeView.SelectedNode = TreeView.Nodes(0)
        End If
        ' Fixed width for the list panel, applied after the data is loaded.
        GroupBoxElencoUtenti.Width = 225
    End Sub

    ''' <summary>
    ''' Fills the detail boxes from the selected user. On Error Resume Next skips any failing step,
    ''' including a missing selection. The password boxes stay empty, so saving without typing one
    ''' keeps the stored hash.
    ''' </summary>
    Private Sub AggiornaRecord()

        ' Call in edit so prevent issue if an edit box is empty
        On Error Resume Next
        Dim iUserID As String
        '
        PulisciCampi()
        GroupBoxDettaglioUtente.Enabled = True

        iUserID = CType(TreeView.SelectedNode.Tag, String)
        If htUsers.ContainsKey(iUserID) Then
            Dim u As usr
            u = htUsers(iUserID)

            txtClearName.Text = u.name
            txtUsername.Text = u.username
            ' The checkbox means "not active", so it is the inverse of enabled.
            chkNotActive.Checked = IIf(u.enabled = 0, True, False)
            cmbHomePage.DataSource = HomePages
            cmbHomePage.Text = u.homepage
        End If
    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect
        AggiornaRecord()
    End Sub

    ''' <summary>
    ''' Locks the tree so the selection cannot move while a new user is typed; StatoBarra state 2
    ''' re-enables the detail group that PulisciCampi disabled.
    ''' </summary>
    Private Sub Nuovo()
        PulisciCampi()
        FlagNuovo = True
        StatoBarra(Me.ToolBar1, 2)
        TreeView.SelectedNode = Nothing
        TreeView.Enabled = False
    End Sub

    ''' <summary>
    ''' Only rule is a length of at least 4; Nothing fails. Salva calls it only for non-empty text.
    ''' </summary>
    Private Function IsValidPassword(ByVal pwd As String) As Boolean
        If IsNothing(pwd) Then
            Return False
        End If
        If pwd.Length < 4 Then
            Return False
        End If
        Return True
    End Function

    Private Sub Salva()

        Dim cmd As String

        Dim iMaxID As Integer
        Dim strCurrentID As String
        ' In VB an empty string equals Nothing, so a blank username is caught here.
        If txtUsername.Text = Nothing Then
            ErrorProvider1.SetError(txtUsername, "'username' required")
            MsgBox(MSGDEV("ID_MSGUSR009"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Check for valid password
        If txtPassword.Text <> txtConfirmPassword.Text Then
            ErrorProvider1.SetError(txtPassword, "'password' unmatched")
            MsgBox(MSGDEV("ID_MSGUSR010"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' An empty password passes and means "keep the current one"; "abc" is rejected, "abcd" is
        ' accepted.
        If (txtPassword.Text.Length > 0) And Not IsValidPassword(txtPassword.Text) Then
            ErrorProvider1.SetError(txtPassword, "password not valid")
            MsgBox(MSGDEV("ID_MSGUSR015"), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Recupero utente
        Dim actualUser As New usr
        ' controllo se user esiste
        For Each k In htUsers.Keys
            Dim p As usr
            p = htUsers(k)
            ' On edit the selected user's own entry is exempt, so keeping the same username is
            ' allowed; on a new user any match is a duplicate.
            If p.username = txtUsername.Text And (FlagNuovo OrElse CStr(k) <> CStr(TreeView.SelectedNode.Tag)) Then
                ErrorProvider1.SetError(txtUsername, "'username' already exists")
                MsgBox(MSGDEV("ID_MSGTGEN048"), MsgBoxStyle.Critical)
                Exit Sub
            End If
        Next
        ' In modifica si aggiorna l'utente selezionato, anche se il nome e' cambiato
        If Not FlagNuovo Then actualUser = htUsers(CStr(TreeView.SelectedNode.Tag))
        'Popolo o inzializzo i valori
        actualUser.enabled = IIf(chkNotActive.Checked, 0, 1)
        actualUser.name = txtClearName.Text
        actualUser.username = txtUsername.Text
        If txtPassword.Text <> "" Then
            ' Stores the MD5 hex digest in lower case; the plain password is never saved.
            Dim encr As String = Web.Security.FormsAuthentication.HashPasswordForStoringInConfigFile(txtPassword.Text, "MD5")
            actualUser.password = encr.ToLower
        End If
        actualUser.homepage = cmbHomePage.Text

        ' creo query di update
        If FlagNuovo Then
            ' New id is the highest existing id plus one: ids 1, 2 and 5 give 6, and an empty list
            ' gives 1.
            iMaxID = 0
            For Each chiave In htUsers.Keys
                Dim iThisUserID As Integer
                iThisUserID = Int32.Parse(chiave)
                If iThisUserID > iMaxID Then
                    iMaxID = iThisUserID
                End If
            Next
            iMaxID = iMaxID + 1
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'NAME', '" & actualUser.name.Replace("'", "''") & "')"
            cu.execQuery(cmd)
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'USERNAME', '" & actualUser.username.Replace("'", "''") & "')"
            cu.execQuery(cmd)
            ' A new user saved without a password gets no PASSWORD row at all.
            If actualUser.password <> "" Then
                cmd = "INSERT INTO TBL_XPARAMETERS " & _
                "(PAR, IX1, IX2, VAL) VALUES " & _
                "('USERS', '" & iMaxID & "', 'PASSWORD', '" & actualUser.password & "')"
                cu.execQuery(cmd)
            End If
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'ENABLED', '" & actualUser.enabled & "')"
            cu.execQuery(cmd)
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'HOMEPAGE', '" & actualUser.homepage.Replace("'", "''") & "')"
            cu.execQuery(cmd)
        Else
            strCurrentID = CType(TreeView.SelectedNode.Tag, String)
            iMaxID = CInt(strCurrentID)
            ' Editing deletes every row of this id and inserts the fields again, so any row with
            ' another IX2 for this user is dropped.
            cmd = "DELETE FROM TBL_XPARAMETERS WHERE PAR = 'USERS' AND IX1 = '" & iMaxID & "'"
            cu.execQuery(cmd)
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'NAME', '" & actualUser.name.Replace("'", "''") & "')"
            cu.execQuery(cmd)
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'USERNAME', '" & actualUser.username.Replace("'", "''") & "')"
            cu.execQuery(cmd)
            If actualUser.password <> "" Then
                cmd = "INSERT INTO TBL_XPARAMETERS " & _
                "(PAR, IX1, IX2, VAL) VALUES " & _
                "('USERS', '" & iMaxID & "', 'PASSWORD', '" & actualUser.password & "')"
                cu.execQuery(cmd)
            End If
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'ENABLED', '" & actualUser.enabled & "')"
            cu.execQuery(cmd)
            cmd = "INSERT INTO TBL_XPARAMETERS " & _
            "(PAR, IX1, IX2, VAL) VALUES " & _
            "('USERS', '" & iMaxID & "', 'HOMEPAGE', '" & actualUser.homepage.Replace("'", "''") & "')"
            cu.execQuery(cmd)
        End If
        ' Reloading rebuilds the tree with no selection, so the detail group stays disabled until
        ' a node is chosen.
        ErrorProvider1.Clear()
        FlagNuovo = False
        TreeView.Enabled = True
        CaricaDati()
    End Sub

    Private Sub Cancella()
        Dim UserId As String
        Dim cmd As String
        If Not IsNothing(TreeView.SelectedNode) Then
            UserId = CType(TreeView.SelectedNode.Tag, String)
            ' Style 36 is Yes/No buttons with the question icon; the message gets the username
            ' from the detail box.
            If MsgBox(MSGDEV("ID_MSGUSR008", txtUsername.Text), 36, gsPrj) = MsgBoxResult.Yes Then
                cmd = "DELETE FROM TBL_XPARAMETERS WHERE PAR = 'USERS' AND IX1 = '" & UserId & "'"
                cu.execQuery(cmd)
                FlagNuovo = False
                CaricaDati()
            End If
        Else
            MsgBox(MSGDEV("ID_MSGDEV0007"), 48, gsPrj)
        End If
        StatoBarra(Me.ToolBar1, 0)
    End Sub

    ''' <summary>
    ''' Buttons are told apart by their Tag text, compared in upper case, not by their position.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case UCase(e.Button.Tag)
            Case "NUOVO"
                Nuovo()
            Case "ELIMINA"
                Cancella()
            Case "SALVA"
                ' Raised only for the duration of Salva.
                SalvataggioInCorso = True
                Salva()
                SalvataggioInCorso = False
            Case "ANNULLA"
                If MsgBox(MSGDEV("ID_MSGDEV0001"), 36, gsPrj) = vbYes Then
                    FlagNuovo = False
                    TreeView.Enabled = True
                    CaricaDati()
                    ' After a cancel, the button state follows whether any users were reloaded.
                    If htUsers.Count > 0 Then
                        StatoBarra(Me.ToolBar1, 0)
                    Else
                        StatoBarra(Me.ToolBar1, 1)
                    End If
                End If
            Case "ESCI"
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Enables buttons by index, so the toolbar needs at least six buttons in a fixed order. State
    ''' 0 enables all but index 2, state 1 only indexes 0 and 5, and state 2 only indexes 1 and 2.
    ''' </summary>
    Private Sub StatoBarra(ByVal ActiveToolBar As ToolBar, ByVal Stato As Byte)
        Dim i As Integer
        'Stato = 0 -> Record attivo
        'Stato = 1 -> Errore nessun record trovato
        'Stato = 2 -> Nuovo o Edit
        Select Case Stato
            Case 0
                For i = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = True
                Next i
                ActiveToolBar.Buttons(2).Enabled = False
            Case 1
                For i = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = False
                Next i
                ActiveToolBar.Buttons(0).Enabled = True
                ActiveToolBar.Buttons(5).Enabled = True
                GroupBoxDettaglioUtente.Enabled = False
            Case 2
                GroupBoxDettaglioUtente.Enabled = True
                For i = 0 To ActiveToolBar.Buttons.Count - 1
                    ActiveToolBar.Buttons(i).Enabled = False
                Next i
                ActiveToolBar.Buttons(1).Enabled = True
                ActiveToolBar.Buttons(2).Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Writes the setting as soon as the box changes, without waiting for Salva.
    ''' </summary>
    Private Sub cbEnableUsersManager_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEnableUsersManager.CheckedChanged
        If bInitializing Then
            Exit Sub
        End If
        Dim p As New Parameters("UserControlEnabled")
        If cbEnableUsersManager.Checked Then
            p.Valore = 1
        Else
            p.Valore = 0
        End If
        p.SalvaInsertOfUpdate()
    End Sub

End Class
