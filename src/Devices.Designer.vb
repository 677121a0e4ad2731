<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Devices
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolBar = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton()
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxElenco = New System.Windows.Forms.GroupBox()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.GroupBoxDettaglio = New System.Windows.Forms.GroupBox()
        Me.txtid = New System.Windows.Forms.TextBox()
        Me.lblId = New System.Windows.Forms.Label()
        Me.txtDescrizione = New System.Windows.Forms.TextBox()
        Me.lblDescrizione = New System.Windows.Forms.Label()
        Me.cmbDriver = New System.Windows.Forms.ComboBox()
        Me.lblDriver = New System.Windows.Forms.Label()
        Me.txtIPAddress = New System.Windows.Forms.TextBox()
        Me.lblIPAddress = New System.Windows.Forms.Label()
        Me.txtIPPort = New System.Windows.Forms.TextBox()
        Me.lblIPPort = New System.Windows.Forms.Label()
        Me.txtComPort = New System.Windows.Forms.TextBox()
        Me.lblComPort = New System.Windows.Forms.Label()
        Me.txtComBaudRate = New System.Windows.Forms.TextBox()
        Me.lblComBaudRate = New System.Windows.Forms.Label()
        Me.cmbComParity = New System.Windows.Forms.ComboBox()
        Me.lblComParity = New System.Windows.Forms.Label()
        Me.txtComDataBits = New System.Windows.Forms.TextBox()
        Me.lblComDataBits = New System.Windows.Forms.Label()
        Me.txtComStopBits = New System.Windows.Forms.TextBox()
        Me.lblComStopBits = New System.Windows.Forms.Label()
        Me.txtPollingInterval = New System.Windows.Forms.TextBox()
        Me.lblPollingInterval = New System.Windows.Forms.Label()
        Me.txtTimeout = New System.Windows.Forms.TextBox()
        Me.lblTimeout = New System.Windows.Forms.Label()
        Me.txtRetry = New System.Windows.Forms.TextBox()
        Me.lblRetry = New System.Windows.Forms.Label()
        Me.txtDelay = New System.Windows.Forms.TextBox()
        Me.lblDelay = New System.Windows.Forms.Label()
        Me.chkNotActive = New System.Windows.Forms.CheckBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.GroupBoxElenco.SuspendLayout()
        Me.GroupBoxDettaglio.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6})
        Me.ToolBar.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBar.Divider = False
        Me.ToolBar.ImageList = Me.ImageListStandardButtons
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.TabIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Tag = "NUOVO"
        Me.ToolBarButton1.ToolTipText = "Aggiungi device"
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Tag = "SALVA"
        Me.ToolBarButton2.ToolTipText = "Salva dati"
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Tag = "ANNULLA"
        Me.ToolBarButton3.ToolTipText = "Annulla modifiche"
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Tag = "ELIMINA"
        Me.ToolBarButton4.ToolTipText = "Elimina device"
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.ImageIndex = 4
        Me.ToolBarButton6.Tag = "ESCI"
        Me.ToolBarButton6.ToolTipText = "Chiudi"
        Me.ImageListStandardButtons.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListStandardButtons.ImageSize = New System.Drawing.Size(16, 16)
        '
        'GroupBoxElenco
        '
        Me.GroupBoxElenco.Controls.Add(Me.TreeView)
        Me.GroupBoxElenco.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBoxElenco.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxElenco.Name = "GroupBoxElenco"
        Me.GroupBoxElenco.Size = New System.Drawing.Size(225, 470)
        Me.GroupBoxElenco.TabIndex = 1
        Me.GroupBoxElenco.TabStop = False
        Me.GroupBoxElenco.Text = "Elenco device"
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView.HideSelection = False
        Me.TreeView.Name = "TreeView"
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowRootLines = False
        Me.TreeView.TabIndex = 0
        '
        'GroupBoxDettaglio
        '
        Me.GroupBoxDettaglio.Controls.Add(Me.lblId)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtid)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblDescrizione)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtDescrizione)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblDriver)
        Me.GroupBoxDettaglio.Controls.Add(Me.cmbDriver)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblIPAddress)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtIPAddress)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblIPPort)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtIPPort)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblComPort)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtComPort)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblComBaudRate)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtComBaudRate)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblComParity)
        Me.GroupBoxDettaglio.Controls.Add(Me.cmbComParity)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblComDataBits)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtComDataBits)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblComStopBits)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtComStopBits)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblPollingInterval)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtPollingInterval)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblTimeout)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtTimeout)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblRetry)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtRetry)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblDelay)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtDelay)
        Me.GroupBoxDettaglio.Controls.Add(Me.chkNotActive)
        Me.GroupBoxDettaglio.Controls.Add(Me.lblNotes)
        Me.GroupBoxDettaglio.Controls.Add(Me.txtNotes)
        Me.GroupBoxDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDettaglio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBoxDettaglio.Name = "GroupBoxDettaglio"
        Me.GroupBoxDettaglio.TabIndex = 2
        Me.GroupBoxDettaglio.TabStop = False
        Me.GroupBoxDettaglio.Text = "Dati device"
        '
        'txtid
        '
        Me.lblId.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblId.Location = New System.Drawing.Point(8, 27)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(130, 16)
        Me.lblId.Text = "ID"
        Me.txtid.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtid.Location = New System.Drawing.Point(145, 24)
        Me.txtid.Size = New System.Drawing.Size(150, 21)
        Me.txtid.Name = "txtid"
        Me.txtid.TabIndex = 0
        '
        'txtDescrizione
        '
        Me.lblDescrizione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescrizione.Location = New System.Drawing.Point(8, 53)
        Me.lblDescrizione.Name = "lblDescrizione"
        Me.lblDescrizione.Size = New System.Drawing.Size(130, 16)
        Me.lblDescrizione.Text = "Nome"
        Me.txtDescrizione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrizione.Location = New System.Drawing.Point(145, 50)
        Me.txtDescrizione.Size = New System.Drawing.Size(360, 21)
        Me.txtDescrizione.Name = "txtDescrizione"
        Me.txtDescrizione.TabIndex = 1
        '
        'cmbDriver
        '
        Me.lblDriver.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDriver.Location = New System.Drawing.Point(8, 79)
        Me.lblDriver.Name = "lblDriver"
        Me.lblDriver.Size = New System.Drawing.Size(130, 16)
        Me.lblDriver.Text = "Driver"
        Me.cmbDriver.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDriver.Location = New System.Drawing.Point(145, 76)
        Me.cmbDriver.Size = New System.Drawing.Size(360, 21)
        Me.cmbDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDriver.Name = "cmbDriver"
        Me.cmbDriver.TabIndex = 2
        '
        'txtIPAddress
        '
        Me.lblIPAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPAddress.Location = New System.Drawing.Point(8, 105)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.Size = New System.Drawing.Size(130, 16)
        Me.lblIPAddress.Text = "Indirizzo IP"
        Me.txtIPAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIPAddress.Location = New System.Drawing.Point(145, 102)
        Me.txtIPAddress.Size = New System.Drawing.Size(150, 21)
        Me.txtIPAddress.Name = "txtIPAddress"
        Me.txtIPAddress.TabIndex = 3
        '
        'txtIPPort
        '
        Me.lblIPPort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPPort.Location = New System.Drawing.Point(8, 131)
        Me.lblIPPort.Name = "lblIPPort"
        Me.lblIPPort.Size = New System.Drawing.Size(130, 16)
        Me.lblIPPort.Text = "Porta IP"
        Me.txtIPPort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIPPort.Location = New System.Drawing.Point(145, 128)
        Me.txtIPPort.Size = New System.Drawing.Size(150, 21)
        Me.txtIPPort.Name = "txtIPPort"
        Me.txtIPPort.TabIndex = 4
        '
        'txtComPort
        '
        Me.lblComPort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComPort.Location = New System.Drawing.Point(8, 157)
        Me.lblComPort.Name = "lblComPort"
        Me.lblComPort.Size = New System.Drawing.Size(130, 16)
        Me.lblComPort.Text = "Porta COM"
        Me.txtComPort.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComPort.Location = New System.Drawing.Point(145, 154)
        Me.txtComPort.Size = New System.Drawing.Size(150, 21)
        Me.txtComPort.Name = "txtComPort"
        Me.txtComPort.TabIndex = 5
        '
        'txtComBaudRate
        '
        Me.lblComBaudRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComBaudRate.Location = New System.Drawing.Point(8, 183)
        Me.lblComBaudRate.Name = "lblComBaudRate"
        Me.lblComBaudRate.Size = New System.Drawing.Size(130, 16)
        Me.lblComBaudRate.Text = "Baud rate"
        Me.txtComBaudRate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComBaudRate.Location = New System.Drawing.Point(145, 180)
        Me.txtComBaudRate.Size = New System.Drawing.Size(150, 21)
        Me.txtComBaudRate.Name = "txtComBaudRate"
        Me.txtComBaudRate.TabIndex = 6
        '
        'cmbComParity
        '
        Me.lblComParity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComParity.Location = New System.Drawing.Point(8, 209)
        Me.lblComParity.Name = "lblComParity"
        Me.lblComParity.Size = New System.Drawing.Size(130, 16)
        Me.lblComParity.Text = "Parita'"
        Me.cmbComParity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbComParity.Location = New System.Drawing.Point(145, 206)
        Me.cmbComParity.Size = New System.Drawing.Size(150, 21)
        Me.cmbComParity.Items.AddRange(New Object() {"None", "Even", "Odd"})
        Me.cmbComParity.Name = "cmbComParity"
        Me.cmbComParity.TabIndex = 7
        '
        'txtComDataBits
        '
        Me.lblComDataBits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComDataBits.Location = New System.Drawing.Point(8, 235)
        Me.lblComDataBits.Name = "lblComDataBits"
        Me.lblComDataBits.Size = New System.Drawing.Size(130, 16)
        Me.lblComDataBits.Text = "Data bits"
        Me.txtComDataBits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComDataBits.Location = New System.Drawing.Point(145, 232)
        Me.txtComDataBits.Size = New System.Drawing.Size(150, 21)
        Me.txtComDataBits.Name = "txtComDataBits"
        Me.txtComDataBits.TabIndex = 8
        '
        'txtComStopBits
        '
        Me.lblComStopBits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComStopBits.Location = New System.Drawing.Point(8, 261)
        Me.lblComStopBits.Name = "lblComStopBits"
        Me.lblComStopBits.Size = New System.Drawing.Size(130, 16)
        Me.lblComStopBits.Text = "Stop bits"
        Me.txtComStopBits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComStopBits.Location = New System.Drawing.Point(145, 258)
        Me.txtComStopBits.Size = New System.Drawing.Size(150, 21)
        Me.txtComStopBits.Name = "txtComStopBits"
        Me.txtComStopBits.TabIndex = 9
        '
        'txtPollingInterval
        '
        Me.lblPollingInterval.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPollingInterval.Location = New System.Drawing.Point(8, 287)
        Me.lblPollingInterval.Name = "lblPollingInterval"
        Me.lblPollingInterval.Size = New System.Drawing.Size(130, 16)
        Me.lblPollingInterval.Text = "Polling interval"
        Me.txtPollingInterval.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPollingInterval.Location = New System.Drawing.Point(145, 284)
        Me.txtPollingInterval.Size = New System.Drawing.Size(150, 21)
        Me.txtPollingInterval.Name = "txtPollingInterval"
        Me.txtPollingInterval.TabIndex = 10
        '
        'txtTimeout
        '
        Me.lblTimeout.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeout.Location = New System.Drawing.Point(8, 313)
        Me.lblTimeout.Name = "lblTimeout"
        Me.lblTimeout.Size = New System.Drawing.Size(130, 16)
        Me.lblTimeout.Text = "Timeout"
        Me.txtTimeout.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeout.Location = New System.Drawing.Point(145, 310)
        Me.txtTimeout.Size = New System.Drawing.Size(150, 21)
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.TabIndex = 11
        '
        'txtRetry
        '
        Me.lblRetry.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRetry.Location = New System.Drawing.Point(8, 339)
        Me.lblRetry.Name = "lblRetry"
        Me.lblRetry.Size = New System.Drawing.Size(130, 16)
        Me.lblRetry.Text = "Retry"
        Me.txtRetry.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetry.Location = New System.Drawing.Point(145, 336)
        Me.txtRetry.Size = New System.Drawing.Size(150, 21)
        Me.txtRetry.Name = "txtRetry"
        Me.txtRetry.TabIndex = 12
        '
        'txtDelay
        '
        Me.lblDelay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelay.Location = New System.Drawing.Point(8, 365)
        Me.lblDelay.Name = "lblDelay"
        Me.lblDelay.Size = New System.Drawing.Size(130, 16)
        Me.lblDelay.Text = "Poll delay"
        Me.txtDelay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelay.Location = New System.Drawing.Point(145, 362)
        Me.txtDelay.Size = New System.Drawing.Size(150, 21)
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.TabIndex = 13
        '
        'chkNotActive
        '
        Me.chkNotActive.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNotActive.Location = New System.Drawing.Point(8, 388)
        Me.chkNotActive.Size = New System.Drawing.Size(200, 20)
        Me.chkNotActive.Text = "Non attivo"
        Me.chkNotActive.Name = "chkNotActive"
        Me.chkNotActive.TabIndex = 14
        '
        'txtNotes
        '
        Me.lblNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotes.Location = New System.Drawing.Point(8, 417)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(130, 16)
        Me.lblNotes.Text = "Note"
        Me.txtNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(145, 414)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Size = New System.Drawing.Size(360, 60)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.TabIndex = 15
        '
        'Devices
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(760, 500)
        Me.Controls.Add(Me.GroupBoxDettaglio)
        Me.Controls.Add(Me.GroupBoxElenco)
        Me.Controls.Add(Me.ToolBar)
        Me.Name = "Devices"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Devices"
        Me.GroupBoxElenco.ResumeLayout(False)
        Me.GroupBoxDettaglio.ResumeLayout(False)
        Me.GroupBoxDettaglio.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList
    Friend WithEvents GroupBoxElenco As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents GroupBoxDettaglio As System.Windows.Forms.GroupBox
    Friend WithEvents txtid As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizione As System.Windows.Forms.Label
    Friend WithEvents cmbDriver As System.Windows.Forms.ComboBox
    Friend WithEvents lblDriver As System.Windows.Forms.Label
    Friend WithEvents txtIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents txtIPPort As System.Windows.Forms.TextBox
    Friend WithEvents lblIPPort As System.Windows.Forms.Label
    Friend WithEvents txtComPort As System.Windows.Forms.TextBox
    Friend WithEvents lblComPort As System.Windows.Forms.Label
    Friend WithEvents txtComBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents lblComBaudRate As System.Windows.Forms.Label
    Friend WithEvents cmbComParity As System.Windows.Forms.ComboBox
    Friend WithEvents lblComParity As System.Windows.Forms.Label
    Friend WithEvents txtComDataBits As System.Windows.Forms.TextBox
    Friend WithEvents lblComDataBits As System.Windows.Forms.Label
    Friend WithEvents txtComStopBits As System.Windows.Forms.TextBox
    Friend WithEvents lblComStopBits As System.Windows.Forms.Label
    Friend WithEvents txtPollingInterval As System.Windows.Forms.TextBox
    Friend WithEvents lblPollingInterval As System.Windows.Forms.Label
    Friend WithEvents txtTimeout As System.Windows.Forms.TextBox
    Friend WithEvents lblTimeout As System.Windows.Forms.Label
    Friend WithEvents txtRetry As System.Windows.Forms.TextBox
    Friend WithEvents lblRetry As System.Windows.Forms.Label
    Friend WithEvents txtDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblDelay As System.Windows.Forms.Label
    Friend WithEvents chkNotActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblNotes As System.Windows.Forms.Label
End Class
