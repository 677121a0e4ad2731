<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Drivers
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TimerProgressBar As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Drivers))
        Me.TimerProgressBar = New System.Windows.Forms.Timer(Me.components)
        Me.iconsPanel = New System.Windows.Forms.ImageList(Me.components)
        Me.iconsTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.iconsButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel = New System.Windows.Forms.Panel()
        Me.PanelDettaglio = New System.Windows.Forms.Panel()
        Me.GroupBoxDettaglio = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbLogLevel = New System.Windows.Forms.ComboBox()
        Me.cmbDriverType = New System.Windows.Forms.ComboBox()
        Me.chkStartManually = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkNotActive = New System.Windows.Forms.CheckBox()
        Me.txtIPPort = New System.Windows.Forms.TextBox()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.txtid = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProcessName = New System.Windows.Forms.TextBox()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.GroupBoxElencoUtenti = New System.Windows.Forms.GroupBox()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOrderType = New System.Windows.Forms.RadioButton()
        Me.btnOrderName = New System.Windows.Forms.RadioButton()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        Me.PanelDettaglio.SuspendLayout()
        Me.GroupBoxDettaglio.SuspendLayout()
        Me.GroupBoxElencoUtenti.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerProgressBar
        '
        Me.TimerProgressBar.Enabled = True
        Me.TimerProgressBar.Interval = 1
        '
        'iconsPanel
        '
        Me.iconsPanel.ImageStream = CType(resources.GetObject("iconsPanel.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iconsPanel.TransparentColor = System.Drawing.Color.Transparent
        Me.iconsPanel.Images.SetKeyName(0, "")
        '
        'iconsTreeView
        '
        Me.iconsTreeView.ImageStream = CType(resources.GetObject("iconsTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iconsTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.iconsTreeView.Images.SetKeyName(0, "")
        Me.iconsTreeView.Images.SetKeyName(1, "")
        Me.iconsTreeView.Images.SetKeyName(2, "")
        '
        'ErrorProvider
        '
        Me.ErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider.ContainerControl = Me
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBar.Divider = False
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageListStandardButtons
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(843, 26)
        Me.ToolBar.TabIndex = 51
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = False
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "NUOVO"
        Me.ToolBarButton1.ToolTipText = "Aggiungi driver"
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
        Me.ToolBarButton4.ToolTipText = "Cancella driver attivo"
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
        'iconsButtons
        '
        Me.iconsButtons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.iconsButtons.ImageSize = New System.Drawing.Size(32, 32)
        Me.iconsButtons.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel
        '
        Me.Panel.AccessibleRole = System.Windows.Forms.AccessibleRole.Sound
        Me.Panel.AutoScroll = True
        Me.Panel.BackColor = System.Drawing.SystemColors.Control
        Me.Panel.Controls.Add(Me.PanelDettaglio)
        Me.Panel.Controls.Add(Me.Splitter1)
        Me.Panel.Controls.Add(Me.GroupBoxElencoUtenti)
        Me.Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel.Location = New System.Drawing.Point(0, 26)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(843, 429)
        Me.Panel.TabIndex = 52
        '
        'PanelDettaglio
        '
        Me.PanelDettaglio.Controls.Add(Me.GroupBoxDettaglio)
        Me.PanelDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDettaglio.Location = New System.Drawing.Point(269, 0)
        Me.PanelDettaglio.Name = "PanelDettaglio"
        Me.PanelDettaglio.Size = New System.Drawing.Size(574, 429)
        Me.PanelDettaglio.TabIndex = 52
        '
        'GroupBoxDettaglio
        '
        Me.GroupBoxDettaglio.BackColor = System.Drawing.Color.LightGray
        Me.GroupBoxDettaglio.Controls.Add(Me.Panel1)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label9)
        Me.GroupBoxDettaglio.Controls.Add(Me.cmbLogLevel)
        Me.GroupBoxDettaglio.Controls.Add(Me.cmbDriverType)
        Me.GroupBoxDettaglio.Controls.Add(Me.chkStartManually)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label6)
        Me.GroupBoxDettaglio.Controls.Add(Me.chkNotActive)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtIPPort)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtIPAddress)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtNotes)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtid)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label8)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label5)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label4)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label3)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label2)
        Me.GroupBoxDettaglio.Controls.Add(Me.Label1)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtProcessName)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblUserName)
        Me.GroupBoxDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDettaglio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDettaglio.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDettaglio.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxDettaglio.Name = "GroupBoxDettaglio"
        Me.GroupBoxDettaglio.Size = New System.Drawing.Size(574, 429)
        Me.GroupBoxDettaglio.TabIndex = 0
        Me.GroupBoxDettaglio.TabStop = False
        Me.GroupBoxDettaglio.Text = "Dati Driver"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(357, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 16)
        Me.Label9.TabIndex = 99
        Me.Label9.Text = "Livello di log"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbLogLevel
        '
        Me.cmbLogLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogLevel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLogLevel.FormattingEnabled = True
        Me.cmbLogLevel.Location = New System.Drawing.Point(437, 14)
        Me.cmbLogLevel.Name = "cmbLogLevel"
        Me.cmbLogLevel.Size = New System.Drawing.Size(121, 21)
        Me.cmbLogLevel.TabIndex = 6
        '
        'cmbDriverType
        '
        Me.cmbDriverType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDriverType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDriverType.FormattingEnabled = True
        Me.cmbDriverType.Items.AddRange(New Object() {"Modbus Tcp/ip", "Modbus Rtu", "Hakko", "AlarmSystems TechnoBus", "AlarmSystems TechnoAlarm", "CromoDrive", "Telecamera DLink Serie DSC-900", ""})
        Me.cmbDriverType.Location = New System.Drawing.Point(92, 134)
        Me.cmbDriverType.Name = "cmbDriverType"
        Me.cmbDriverType.Size = New System.Drawing.Size(469, 21)
        Me.cmbDriverType.TabIndex = 2
        '
        'chkStartManually
        '
        Me.chkStartManually.AutoSize = True
        Me.chkStartManually.Location = New System.Drawing.Point(281, 21)
        Me.chkStartManually.Name = "chkStartManually"
        Me.chkStartManually.Size = New System.Drawing.Size(15, 14)
        Me.chkStartManually.TabIndex = 18
        Me.chkStartManually.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(184, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 16)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "Avvio manuale"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNotActive
        '
        Me.chkNotActive.AutoSize = True
        Me.chkNotActive.Location = New System.Drawing.Point(92, 21)
        Me.chkNotActive.Name = "chkNotActive"
        Me.chkNotActive.Size = New System.Drawing.Size(15, 14)
        Me.chkNotActive.TabIndex = 17
        Me.chkNotActive.UseVisualStyleBackColor = True
        '
        'txtIPPort
        '
        Me.txtIPPort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIPPort.Location = New System.Drawing.Point(314, 164)
        Me.txtIPPort.MaxLength = 0
        Me.txtIPPort.Name = "txtIPPort"
        Me.txtIPPort.Size = New System.Drawing.Size(99, 21)
        Me.txtIPPort.TabIndex = 4
        Me.txtIPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIPAddress
        '
        Me.txtIPAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIPAddress.Location = New System.Drawing.Point(92, 164)
        Me.txtIPAddress.MaxLength = 15
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.Size = New System.Drawing.Size(99, 21)
        Me.txtIPAddress.TabIndex = 3
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(92, 193)
        Me.txtNotes.MaxLength = 255
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(469, 177)
        Me.txtNotes.TabIndex = 5
        '
        'txtid
        '
        Me.txtid.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtid.Location = New System.Drawing.Point(92, 44)
        Me.txtid.MaxLength = 10
        Me.txtid.Name = "txtid"
        Me.txtid.Size = New System.Drawing.Size(90, 21)
        Me.txtid.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(8, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 16)
        Me.Label8.TabIndex = 85
        Me.Label8.Text = "Id"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 14)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Non attivo"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(8, 193)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 77
        Me.Label4.Text = "Note"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(252, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Porta IP"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "Indirizzo IP"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Tipo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProcessName
        '
        Me.txtProcessName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcessName.Location = New System.Drawing.Point(92, 73)
        Me.txtProcessName.MaxLength = 255
        Me.txtProcessName.Name = "txtProcessName"
        Me.txtProcessName.Size = New System.Drawing.Size(469, 21)
        Me.txtProcessName.TabIndex = 1
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.Transparent
        Me.lblUserName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUserName.ForeColor = System.Drawing.Color.Black
        Me.lblUserName.Location = New System.Drawing.Point(8, 79)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(88, 16)
        Me.lblUserName.TabIndex = 52
        Me.lblUserName.Text = "Nome"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.LightGray
        Me.Splitter1.Location = New System.Drawing.Point(265, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 429)
        Me.Splitter1.TabIndex = 51
        Me.Splitter1.TabStop = False
        '
        'GroupBoxElencoUtenti
        '
        Me.GroupBoxElencoUtenti.BackColor = System.Drawing.Color.LightGray
        Me.GroupBoxElencoUtenti.Controls.Add(Me.TreeView)
        Me.GroupBoxElencoUtenti.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBoxElencoUtenti.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxElencoUtenti.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxElencoUtenti.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxElencoUtenti.Name = "GroupBoxElencoUtenti"
        Me.GroupBoxElencoUtenti.Size = New System.Drawing.Size(265, 429)
        Me.GroupBoxElencoUtenti.TabIndex = 50
        Me.GroupBoxElencoUtenti.TabStop = False
        Me.GroupBoxElencoUtenti.Text = "Elenco Driver"
        '
        'TreeView
        '
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView.HideSelection = False
        Me.TreeView.Location = New System.Drawing.Point(3, 17)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowPlusMinus = False
        Me.TreeView.ShowRootLines = False
        Me.TreeView.Size = New System.Drawing.Size(259, 409)
        Me.TreeView.TabIndex = 53
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnOrderType)
        Me.Panel1.Controls.Add(Me.btnOrderName)
        Me.Panel1.Location = New System.Drawing.Point(91, 98)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(453, 30)
        Me.Panel1.TabIndex = 100
        '
        'btnOrderType
        '
        Me.btnOrderType.Location = New System.Drawing.Point(207, 0)
        Me.btnOrderType.Name = "btnOrderType"
        Me.btnOrderType.Size = New System.Drawing.Size(204, 30)
        Me.btnOrderType.TabIndex = 103
        Me.btnOrderType.TabStop = True
        Me.btnOrderType.Text = "Order by Type"
        Me.btnOrderType.UseVisualStyleBackColor = True
        '
        'btnOrderName
        '
        Me.btnOrderName.Location = New System.Drawing.Point(0, 0)
        Me.btnOrderName.Name = "btnOrderName"
        Me.btnOrderName.Size = New System.Drawing.Size(204, 30)
        Me.btnOrderName.TabIndex = 102
        Me.btnOrderName.TabStop = True
        Me.btnOrderName.Text = "Order by Name"
        Me.btnOrderName.UseVisualStyleBackColor = True
        '
        'Drivers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(843, 455)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.ToolBar)
        Me.Name = "Drivers"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Drivers"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        Me.PanelDettaglio.ResumeLayout(False)
        Me.GroupBoxDettaglio.ResumeLayout(False)
        Me.GroupBoxDettaglio.PerformLayout()
        Me.GroupBoxElencoUtenti.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents iconsButtons As System.Windows.Forms.ImageList
    Friend WithEvents iconsPanel As System.Windows.Forms.ImageList
    Friend WithEvents iconsTreeView As System.Windows.Forms.ImageList 'icone
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents PanelDettaglio As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxDettaglio As System.Windows.Forms.GroupBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents GroupBoxElencoUtenti As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents txtProcessName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtid As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents chkStartManually As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkNotActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtIPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmbDriverType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOrderType As System.Windows.Forms.RadioButton
    Friend WithEvents btnOrderName As System.Windows.Forms.RadioButton
    Friend WithEvents cmbLogLevel As System.Windows.Forms.ComboBox

End Class
