<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Users
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Users))
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListConfig = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxElencoUtenti = New System.Windows.Forms.GroupBox
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.GroupBoxMain = New System.Windows.Forms.GroupBox
        Me.GroupBoxDettaglioUtente = New System.Windows.Forms.GroupBox
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.lblConfirm = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.lblUsername = New System.Windows.Forms.Label
        Me.chkNotActive = New System.Windows.Forms.CheckBox
        Me.lblNotActive = New System.Windows.Forms.Label
        Me.txtClearName = New System.Windows.Forms.TextBox
        Me.lblClearName = New System.Windows.Forms.Label
        Me.cbEnableUsersManager = New System.Windows.Forms.CheckBox
        Me.lblEnableUsersManager = New System.Windows.Forms.Label
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblHomepage = New System.Windows.Forms.Label
        Me.cmbHomePage = New System.Windows.Forms.ComboBox
        Me.GroupBoxElencoUtenti.SuspendLayout()
        Me.GroupBoxMain.SuspendLayout()
        Me.GroupBoxDettaglioUtente.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageListStandardButtons
        '
        Me.ImageListStandardButtons.ImageStream = CType(resources.GetObject("ImageListStandardButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListStandardButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListStandardButtons.Images.SetKeyName(0, "page_add.png")
        Me.ImageListStandardButtons.Images.SetKeyName(1, "disk.png")
        Me.ImageListStandardButtons.Images.SetKeyName(2, "arrow_undo.png")
        Me.ImageListStandardButtons.Images.SetKeyName(3, "cancel.png")
        Me.ImageListStandardButtons.Images.SetKeyName(4, "door_out.png")
        '
        'ImageListConfig
        '
        Me.ImageListConfig.ImageStream = CType(resources.GetObject("ImageListConfig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListConfig.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListConfig.Images.SetKeyName(0, "")
        Me.ImageListConfig.Images.SetKeyName(1, "")
        Me.ImageListConfig.Images.SetKeyName(2, "")
        Me.ImageListConfig.Images.SetKeyName(3, "")
        Me.ImageListConfig.Images.SetKeyName(4, "")
        Me.ImageListConfig.Images.SetKeyName(5, "")
        '
        'GroupBoxElencoUtenti
        '
        Me.GroupBoxElencoUtenti.BackColor = System.Drawing.Color.LightGray
        Me.GroupBoxElencoUtenti.Controls.Add(Me.TreeView)
        Me.GroupBoxElencoUtenti.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBoxElencoUtenti.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxElencoUtenti.Location = New System.Drawing.Point(4, 17)
        Me.GroupBoxElencoUtenti.Name = "GroupBoxElencoUtenti"
        Me.GroupBoxElencoUtenti.Size = New System.Drawing.Size(265, 353)
        Me.GroupBoxElencoUtenti.TabIndex = 51
        Me.GroupBoxElencoUtenti.TabStop = False
        Me.GroupBoxElencoUtenti.Text = "tElenco Utenti"
        '
        'TreeView
        '
        Me.TreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TreeView.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView.HideSelection = False
        Me.TreeView.Location = New System.Drawing.Point(3, 17)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowPlusMinus = False
        Me.TreeView.ShowRootLines = False
        Me.TreeView.Size = New System.Drawing.Size(258, 333)
        Me.TreeView.TabIndex = 53
        '
        'GroupBoxMain
        '
        Me.GroupBoxMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxMain.Controls.Add(Me.GroupBoxDettaglioUtente)
        Me.GroupBoxMain.Controls.Add(Me.GroupBoxElencoUtenti)
        Me.GroupBoxMain.Location = New System.Drawing.Point(3, 58)
        Me.GroupBoxMain.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxMain.Name = "GroupBoxMain"
        Me.GroupBoxMain.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxMain.Size = New System.Drawing.Size(893, 373)
        Me.GroupBoxMain.TabIndex = 54
        Me.GroupBoxMain.TabStop = False
        '
        'GroupBoxDettaglioUtente
        '
        Me.GroupBoxDettaglioUtente.BackColor = System.Drawing.Color.LightGray
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.cmbHomePage)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.lblHomepage)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.txtConfirmPassword)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.lblConfirm)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.txtPassword)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.lblPassword)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.txtUsername)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.lblUsername)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.chkNotActive)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.lblNotActive)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.txtClearName)
        Me.GroupBoxDettaglioUtente.Controls.Add(Me.lblClearName)
        Me.GroupBoxDettaglioUtente.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDettaglioUtente.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDettaglioUtente.Location = New System.Drawing.Point(269, 17)
        Me.GroupBoxDettaglioUtente.Name = "GroupBoxDettaglioUtente"
        Me.GroupBoxDettaglioUtente.Size = New System.Drawing.Size(620, 353)
        Me.GroupBoxDettaglioUtente.TabIndex = 0
        Me.GroupBoxDettaglioUtente.TabStop = False
        Me.GroupBoxDettaglioUtente.Text = "tDati Utente"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfirmPassword.Location = New System.Drawing.Point(147, 167)
        Me.txtConfirmPassword.MaxLength = 255
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(463, 21)
        Me.txtConfirmPassword.TabIndex = 3
        '
        'lblConfirm
        '
        Me.lblConfirm.BackColor = System.Drawing.Color.Transparent
        Me.lblConfirm.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfirm.ForeColor = System.Drawing.Color.Black
        Me.lblConfirm.Location = New System.Drawing.Point(7, 172)
        Me.lblConfirm.Name = "lblConfirm"
        Me.lblConfirm.Size = New System.Drawing.Size(134, 16)
        Me.lblConfirm.TabIndex = 85
        Me.lblConfirm.Text = "tConfirm Password"
        Me.lblConfirm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(147, 133)
        Me.txtPassword.MaxLength = 255
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(463, 21)
        Me.txtPassword.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Location = New System.Drawing.Point(7, 138)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(88, 16)
        Me.lblPassword.TabIndex = 83
        Me.lblPassword.Text = "tPassword"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUsername
        '
        Me.txtUsername.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Location = New System.Drawing.Point(147, 99)
        Me.txtUsername.MaxLength = 255
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(463, 21)
        Me.txtUsername.TabIndex = 1
        '
        'lblUsername
        '
        Me.lblUsername.BackColor = System.Drawing.Color.Transparent
        Me.lblUsername.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.ForeColor = System.Drawing.Color.Black
        Me.lblUsername.Location = New System.Drawing.Point(7, 104)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(88, 16)
        Me.lblUsername.TabIndex = 81
        Me.lblUsername.Text = "tUsername"
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNotActive
        '
        Me.chkNotActive.AutoSize = True
        Me.chkNotActive.Location = New System.Drawing.Point(147, 38)
        Me.chkNotActive.Name = "chkNotActive"
        Me.chkNotActive.Size = New System.Drawing.Size(15, 14)
        Me.chkNotActive.TabIndex = 4
        Me.chkNotActive.UseVisualStyleBackColor = True
        '
        'lblNotActive
        '
        Me.lblNotActive.BackColor = System.Drawing.Color.Transparent
        Me.lblNotActive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotActive.ForeColor = System.Drawing.Color.Black
        Me.lblNotActive.Location = New System.Drawing.Point(7, 36)
        Me.lblNotActive.Name = "lblNotActive"
        Me.lblNotActive.Size = New System.Drawing.Size(122, 15)
        Me.lblNotActive.TabIndex = 79
        Me.lblNotActive.Text = "tNon attivo"
        Me.lblNotActive.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClearName
        '
        Me.txtClearName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClearName.Location = New System.Drawing.Point(147, 65)
        Me.txtClearName.MaxLength = 255
        Me.txtClearName.Name = "txtClearName"
        Me.txtClearName.Size = New System.Drawing.Size(463, 21)
        Me.txtClearName.TabIndex = 0
        '
        'lblClearName
        '
        Me.lblClearName.BackColor = System.Drawing.Color.Transparent
        Me.lblClearName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClearName.ForeColor = System.Drawing.Color.Black
        Me.lblClearName.Location = New System.Drawing.Point(7, 70)
        Me.lblClearName.Name = "lblClearName"
        Me.lblClearName.Size = New System.Drawing.Size(88, 16)
        Me.lblClearName.TabIndex = 52
        Me.lblClearName.Text = "tNome"
        Me.lblClearName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbEnableUsersManager
        '
        Me.cbEnableUsersManager.AutoSize = True
        Me.cbEnableUsersManager.Location = New System.Drawing.Point(282, 41)
        Me.cbEnableUsersManager.Name = "cbEnableUsersManager"
        Me.cbEnableUsersManager.Size = New System.Drawing.Size(15, 14)
        Me.cbEnableUsersManager.TabIndex = 0
        Me.cbEnableUsersManager.UseVisualStyleBackColor = True
        '
        'lblEnableUsersManager
        '
        Me.lblEnableUsersManager.BackColor = System.Drawing.Color.Transparent
        Me.lblEnableUsersManager.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnableUsersManager.ForeColor = System.Drawing.Color.Black
        Me.lblEnableUsersManager.Location = New System.Drawing.Point(4, 40)
        Me.lblEnableUsersManager.Name = "lblEnableUsersManager"
        Me.lblEnableUsersManager.Size = New System.Drawing.Size(272, 15)
        Me.lblEnableUsersManager.TabIndex = 87
        Me.lblEnableUsersManager.Text = "tAbilita controllo utenti"
        Me.lblEnableUsersManager.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6})
        Me.ToolBar1.Divider = False
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageListStandardButtons
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(900, 26)
        Me.ToolBar1.TabIndex = 88
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = False
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "NUOVO"
        Me.ToolBarButton1.ToolTipText = "Aggiungi dispositivo"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Enabled = False
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Tag = "SALVA"
        Me.ToolBarButton2.ToolTipText = "Salva dati"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Enabled = False
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Tag = "ANNULLA"
        Me.ToolBarButton3.ToolTipText = "Annulla modifiche"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Enabled = False
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Tag = "ELIMINA"
        Me.ToolBarButton4.ToolTipText = "Cancella dispositivo attivo"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 4
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Tag = "ESCI"
        Me.ToolBarButton6.ToolTipText = "Chiudi"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'lblHomepage
        '
        Me.lblHomepage.BackColor = System.Drawing.Color.Transparent
        Me.lblHomepage.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHomepage.ForeColor = System.Drawing.Color.Black
        Me.lblHomepage.Location = New System.Drawing.Point(7, 206)
        Me.lblHomepage.Name = "lblHomepage"
        Me.lblHomepage.Size = New System.Drawing.Size(134, 16)
        Me.lblHomepage.TabIndex = 87
        Me.lblHomepage.Text = "tHome Page"
        Me.lblHomepage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbHomePage
        '
        Me.cmbHomePage.FormattingEnabled = True
        Me.cmbHomePage.Location = New System.Drawing.Point(147, 201)
        Me.cmbHomePage.Name = "cmbHomePage"
        Me.cmbHomePage.Size = New System.Drawing.Size(463, 21)
        Me.cmbHomePage.TabIndex = 88
        '
        'Users
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(900, 436)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.cbEnableUsersManager)
        Me.Controls.Add(Me.lblEnableUsersManager)
        Me.Controls.Add(Me.GroupBoxMain)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.LightGray
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "Users"
        Me.ShowIcon = False
        Me.Text = "Variabili Interne"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBoxElencoUtenti.ResumeLayout(False)
        Me.GroupBoxMain.ResumeLayout(False)
        Me.GroupBoxDettaglioUtente.ResumeLayout(False)
        Me.GroupBoxDettaglioUtente.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList
    Friend WithEvents ImageListConfig As System.Windows.Forms.ImageList
    Friend WithEvents GroupBoxElencoUtenti As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents GroupBoxMain As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxDettaglioUtente As System.Windows.Forms.GroupBox
    Friend WithEvents chkNotActive As System.Windows.Forms.CheckBox
    Friend WithEvents lblNotActive As System.Windows.Forms.Label
    Friend WithEvents txtClearName As System.Windows.Forms.TextBox
    Friend WithEvents lblClearName As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents cbEnableUsersManager As System.Windows.Forms.CheckBox
    Friend WithEvents lblEnableUsersManager As System.Windows.Forms.Label
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmbHomePage As System.Windows.Forms.ComboBox
    Friend WithEvents lblHomepage As System.Windows.Forms.Label
End Class
