<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTermostatoConfigura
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnSalva = New System.Windows.Forms.Button
        Me.btnChiudi = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.gbControlli = New System.Windows.Forms.GroupBox
        Me.tvControlli = New System.Windows.Forms.TreeView
        Me.ImageListControlli = New System.Windows.Forms.ImageList(Me.components)
        Me.gbDettagli = New System.Windows.Forms.GroupBox
        Me.gbGenerico = New System.Windows.Forms.GroupBox
        Me.chkReadOnly = New System.Windows.Forms.CheckBox
        Me.lblReadOnly = New System.Windows.Forms.Label
        Me.txtGroupLabel = New System.Windows.Forms.TextBox
        Me.lblGroupLabel = New System.Windows.Forms.Label
        Me.txtValoreComandoDisattivazione = New System.Windows.Forms.TextBox
        Me.lblValoreComandoDisattivazione = New System.Windows.Forms.Label
        Me.txtValoreStatoInattivo = New System.Windows.Forms.TextBox
        Me.lblValoreStatoDisattivo = New System.Windows.Forms.Label
        Me.txtValoreComandoAttivazione = New System.Windows.Forms.TextBox
        Me.lblValoreComandoAttivazione = New System.Windows.Forms.Label
        Me.txtValoreStatoAttivo = New System.Windows.Forms.TextBox
        Me.lblValoreStatoAttivo = New System.Windows.Forms.Label
        Me.txtGroup = New System.Windows.Forms.TextBox
        Me.lblGroup = New System.Windows.Forms.Label
        Me.btMultiLang = New System.Windows.Forms.Button
        Me.gbTemperatura = New System.Windows.Forms.GroupBox
        Me.btnMaxValue = New System.Windows.Forms.Button
        Me.btnMinValue = New System.Windows.Forms.Button
        Me.chkShowCommandTools = New System.Windows.Forms.CheckBox
        Me.lblShowCommandTools = New System.Windows.Forms.Label
        Me.txtStep = New System.Windows.Forms.TextBox
        Me.lblStep = New System.Windows.Forms.Label
        Me.txtValueMax = New System.Windows.Forms.TextBox
        Me.lblValueMax = New System.Windows.Forms.Label
        Me.txtValueMin = New System.Windows.Forms.TextBox
        Me.lblValueMin = New System.Windows.Forms.Label
        Me.cmbDecimalPlaces = New System.Windows.Forms.ComboBox
        Me.lblDecimalPlaces = New System.Windows.Forms.Label
        Me.txtFattoreConversione = New System.Windows.Forms.TextBox
        Me.lblFattoreConversione = New System.Windows.Forms.Label
        Me.txtUM = New System.Windows.Forms.TextBox
        Me.lblUM = New System.Windows.Forms.Label
        Me.gbValvole = New System.Windows.Forms.GroupBox
        Me.txtValoreStatoRaffreddamento = New System.Windows.Forms.TextBox
        Me.lblValoreStatoRaffreddamento = New System.Windows.Forms.Label
        Me.txtValoreStatoRiscaldamento = New System.Windows.Forms.TextBox
        Me.lblValoreStatoRiscaldamento = New System.Windows.Forms.Label
        Me.cmbTagType = New System.Windows.Forms.ComboBox
        Me.lblTagType = New System.Windows.Forms.Label
        Me.cmbTagCommand = New System.Windows.Forms.ComboBox
        Me.lblTagCommand = New System.Windows.Forms.Label
        Me.cmbTagStato = New System.Windows.Forms.ComboBox
        Me.lblTagStato = New System.Windows.Forms.Label
        Me.cmbShowIn = New System.Windows.Forms.ComboBox
        Me.lblShowIn = New System.Windows.Forms.Label
        Me.txtEtichetta = New System.Windows.Forms.TextBox
        Me.lblEtichetta = New System.Windows.Forms.Label
        Me.mnuAmbiente = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.btnTemplate = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.gbControlli.SuspendLayout()
        Me.gbDettagli.SuspendLayout()
        Me.gbGenerico.SuspendLayout()
        Me.gbTemperatura.SuspendLayout()
        Me.gbValvole.SuspendLayout()
        Me.mnuAmbiente.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSalva
        '
        Me.btnSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSalva.Location = New System.Drawing.Point(12, 456)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(136, 31)
        Me.btnSalva.TabIndex = 1
        Me.btnSalva.Text = "Ok"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.Location = New System.Drawing.Point(556, 456)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(136, 31)
        Me.btnChiudi.TabIndex = 2
        Me.btnChiudi.Text = "Esci"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Location = New System.Drawing.Point(0, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(702, 449)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.gbControlli)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gbDettagli)
        Me.SplitContainer1.Size = New System.Drawing.Size(702, 449)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 0
        '
        'gbControlli
        '
        Me.gbControlli.Controls.Add(Me.tvControlli)
        Me.gbControlli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbControlli.Location = New System.Drawing.Point(0, 0)
        Me.gbControlli.Name = "gbControlli"
        Me.gbControlli.Size = New System.Drawing.Size(300, 449)
        Me.gbControlli.TabIndex = 0
        Me.gbControlli.TabStop = False
        '
        'tvControlli
        '
        Me.tvControlli.AllowDrop = True
        Me.tvControlli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvControlli.HideSelection = False
        Me.tvControlli.ImageIndex = 0
        Me.tvControlli.ImageList = Me.ImageListControlli
        Me.tvControlli.ItemHeight = 32
        Me.tvControlli.Location = New System.Drawing.Point(3, 16)
        Me.tvControlli.Name = "tvControlli"
        Me.tvControlli.SelectedImageIndex = 0
        Me.tvControlli.Size = New System.Drawing.Size(294, 430)
        Me.tvControlli.TabIndex = 1
        '
        'ImageListControlli
        '
        Me.ImageListControlli.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListControlli.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListControlli.TransparentColor = System.Drawing.Color.Transparent
        '
        'gbDettagli
        '
        Me.gbDettagli.Controls.Add(Me.gbGenerico)
        Me.gbDettagli.Controls.Add(Me.btMultiLang)
        Me.gbDettagli.Controls.Add(Me.gbTemperatura)
        Me.gbDettagli.Controls.Add(Me.gbValvole)
        Me.gbDettagli.Controls.Add(Me.cmbTagType)
        Me.gbDettagli.Controls.Add(Me.lblTagType)
        Me.gbDettagli.Controls.Add(Me.cmbTagCommand)
        Me.gbDettagli.Controls.Add(Me.lblTagCommand)
        Me.gbDettagli.Controls.Add(Me.cmbTagStato)
        Me.gbDettagli.Controls.Add(Me.lblTagStato)
        Me.gbDettagli.Controls.Add(Me.cmbShowIn)
        Me.gbDettagli.Controls.Add(Me.lblShowIn)
        Me.gbDettagli.Controls.Add(Me.txtEtichetta)
        Me.gbDettagli.Controls.Add(Me.lblEtichetta)
        Me.gbDettagli.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbDettagli.Location = New System.Drawing.Point(0, 0)
        Me.gbDettagli.Name = "gbDettagli"
        Me.gbDettagli.Size = New System.Drawing.Size(398, 449)
        Me.gbDettagli.TabIndex = 0
        Me.gbDettagli.TabStop = False
        Me.gbDettagli.Text = "Dettagli"
        '
        'gbGenerico
        '
        Me.gbGenerico.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbGenerico.Controls.Add(Me.chkReadOnly)
        Me.gbGenerico.Controls.Add(Me.lblReadOnly)
        Me.gbGenerico.Controls.Add(Me.txtGroupLabel)
        Me.gbGenerico.Controls.Add(Me.lblGroupLabel)
        Me.gbGenerico.Controls.Add(Me.txtValoreComandoDisattivazione)
        Me.gbGenerico.Controls.Add(Me.lblValoreComandoDisattivazione)
        Me.gbGenerico.Controls.Add(Me.txtValoreStatoInattivo)
        Me.gbGenerico.Controls.Add(Me.lblValoreStatoDisattivo)
        Me.gbGenerico.Controls.Add(Me.txtValoreComandoAttivazione)
        Me.gbGenerico.Controls.Add(Me.lblValoreComandoAttivazione)
        Me.gbGenerico.Controls.Add(Me.txtValoreStatoAttivo)
        Me.gbGenerico.Controls.Add(Me.lblValoreStatoAttivo)
        Me.gbGenerico.Controls.Add(Me.txtGroup)
        Me.gbGenerico.Controls.Add(Me.lblGroup)
        Me.gbGenerico.Location = New System.Drawing.Point(6, 246)
        Me.gbGenerico.Name = "gbGenerico"
        Me.gbGenerico.Size = New System.Drawing.Size(386, 197)
        Me.gbGenerico.TabIndex = 5
        Me.gbGenerico.TabStop = False
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoSize = True
        Me.chkReadOnly.Location = New System.Drawing.Point(143, 151)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(15, 14)
        Me.chkReadOnly.TabIndex = 29
        Me.chkReadOnly.UseVisualStyleBackColor = True
        '
        'lblReadOnly
        '
        Me.lblReadOnly.AutoSize = True
        Me.lblReadOnly.Location = New System.Drawing.Point(7, 152)
        Me.lblReadOnly.Name = "lblReadOnly"
        Me.lblReadOnly.Size = New System.Drawing.Size(55, 13)
        Me.lblReadOnly.TabIndex = 28
        Me.lblReadOnly.Text = "Read only"
        '
        'txtGroupLabel
        '
        Me.txtGroupLabel.Location = New System.Drawing.Point(143, 171)
        Me.txtGroupLabel.MaxLength = 25
        Me.txtGroupLabel.Name = "txtGroupLabel"
        Me.txtGroupLabel.Size = New System.Drawing.Size(209, 20)
        Me.txtGroupLabel.TabIndex = 1200
        '
        'lblGroupLabel
        '
        Me.lblGroupLabel.AutoSize = True
        Me.lblGroupLabel.Location = New System.Drawing.Point(5, 175)
        Me.lblGroupLabel.Name = "lblGroupLabel"
        Me.lblGroupLabel.Size = New System.Drawing.Size(65, 13)
        Me.lblGroupLabel.TabIndex = 26
        Me.lblGroupLabel.Text = "Group Label"
        '
        'txtValoreComandoDisattivazione
        '
        Me.txtValoreComandoDisattivazione.Location = New System.Drawing.Point(143, 122)
        Me.txtValoreComandoDisattivazione.Name = "txtValoreComandoDisattivazione"
        Me.txtValoreComandoDisattivazione.Size = New System.Drawing.Size(236, 20)
        Me.txtValoreComandoDisattivazione.TabIndex = 25
        '
        'lblValoreComandoDisattivazione
        '
        Me.lblValoreComandoDisattivazione.AutoSize = True
        Me.lblValoreComandoDisattivazione.Location = New System.Drawing.Point(5, 127)
        Me.lblValoreComandoDisattivazione.Name = "lblValoreComandoDisattivazione"
        Me.lblValoreComandoDisattivazione.Size = New System.Drawing.Size(125, 13)
        Me.lblValoreComandoDisattivazione.TabIndex = 24
        Me.lblValoreComandoDisattivazione.Text = "Activate command Value"
        '
        'txtValoreStatoInattivo
        '
        Me.txtValoreStatoInattivo.Location = New System.Drawing.Point(143, 96)
        Me.txtValoreStatoInattivo.Name = "txtValoreStatoInattivo"
        Me.txtValoreStatoInattivo.Size = New System.Drawing.Size(236, 20)
        Me.txtValoreStatoInattivo.TabIndex = 23
        '
        'lblValoreStatoDisattivo
        '
        Me.lblValoreStatoDisattivo.AutoSize = True
        Me.lblValoreStatoDisattivo.Location = New System.Drawing.Point(5, 101)
        Me.lblValoreStatoDisattivo.Name = "lblValoreStatoDisattivo"
        Me.lblValoreStatoDisattivo.Size = New System.Drawing.Size(101, 13)
        Me.lblValoreStatoDisattivo.TabIndex = 22
        Me.lblValoreStatoDisattivo.Text = "Inactive state Value"
        '
        'txtValoreComandoAttivazione
        '
        Me.txtValoreComandoAttivazione.Location = New System.Drawing.Point(142, 71)
        Me.txtValoreComandoAttivazione.Name = "txtValoreComandoAttivazione"
        Me.txtValoreComandoAttivazione.Size = New System.Drawing.Size(236, 20)
        Me.txtValoreComandoAttivazione.TabIndex = 21
        '
        'lblValoreComandoAttivazione
        '
        Me.lblValoreComandoAttivazione.AutoSize = True
        Me.lblValoreComandoAttivazione.Location = New System.Drawing.Point(4, 76)
        Me.lblValoreComandoAttivazione.Name = "lblValoreComandoAttivazione"
        Me.lblValoreComandoAttivazione.Size = New System.Drawing.Size(125, 13)
        Me.lblValoreComandoAttivazione.TabIndex = 20
        Me.lblValoreComandoAttivazione.Text = "Activate command Value"
        '
        'txtValoreStatoAttivo
        '
        Me.txtValoreStatoAttivo.Location = New System.Drawing.Point(142, 45)
        Me.txtValoreStatoAttivo.Name = "txtValoreStatoAttivo"
        Me.txtValoreStatoAttivo.Size = New System.Drawing.Size(236, 20)
        Me.txtValoreStatoAttivo.TabIndex = 5
        '
        'lblValoreStatoAttivo
        '
        Me.lblValoreStatoAttivo.AutoSize = True
        Me.lblValoreStatoAttivo.Location = New System.Drawing.Point(4, 50)
        Me.lblValoreStatoAttivo.Name = "lblValoreStatoAttivo"
        Me.lblValoreStatoAttivo.Size = New System.Drawing.Size(93, 13)
        Me.lblValoreStatoAttivo.TabIndex = 4
        Me.lblValoreStatoAttivo.Text = "Active state Value"
        '
        'txtGroup
        '
        Me.txtGroup.Location = New System.Drawing.Point(142, 19)
        Me.txtGroup.MaxLength = 4
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Size = New System.Drawing.Size(236, 20)
        Me.txtGroup.TabIndex = 3
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Location = New System.Drawing.Point(4, 24)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(48, 13)
        Me.lblGroup.TabIndex = 2
        Me.lblGroup.Text = "Group Id"
        '
        'btMultiLang
        '
        Me.btMultiLang.Location = New System.Drawing.Point(359, 53)
        Me.btMultiLang.Name = "btMultiLang"
        Me.btMultiLang.Size = New System.Drawing.Size(26, 23)
        Me.btMultiLang.TabIndex = 21
        Me.btMultiLang.Text = "..."
        Me.btMultiLang.UseVisualStyleBackColor = True
        '
        'gbTemperatura
        '
        Me.gbTemperatura.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTemperatura.Controls.Add(Me.btnMaxValue)
        Me.gbTemperatura.Controls.Add(Me.btnMinValue)
        Me.gbTemperatura.Controls.Add(Me.chkShowCommandTools)
        Me.gbTemperatura.Controls.Add(Me.lblShowCommandTools)
        Me.gbTemperatura.Controls.Add(Me.txtStep)
        Me.gbTemperatura.Controls.Add(Me.lblStep)
        Me.gbTemperatura.Controls.Add(Me.txtValueMax)
        Me.gbTemperatura.Controls.Add(Me.lblValueMax)
        Me.gbTemperatura.Controls.Add(Me.txtValueMin)
        Me.gbTemperatura.Controls.Add(Me.lblValueMin)
        Me.gbTemperatura.Controls.Add(Me.cmbDecimalPlaces)
        Me.gbTemperatura.Controls.Add(Me.lblDecimalPlaces)
        Me.gbTemperatura.Controls.Add(Me.txtFattoreConversione)
        Me.gbTemperatura.Controls.Add(Me.lblFattoreConversione)
        Me.gbTemperatura.Controls.Add(Me.txtUM)
        Me.gbTemperatura.Controls.Add(Me.lblUM)
        Me.gbTemperatura.Location = New System.Drawing.Point(6, 171)
        Me.gbTemperatura.Name = "gbTemperatura"
        Me.gbTemperatura.Size = New System.Drawing.Size(386, 208)
        Me.gbTemperatura.TabIndex = 4
        Me.gbTemperatura.TabStop = False
        '
        'btnMaxValue
        '
        Me.btnMaxValue.Location = New System.Drawing.Point(353, 120)
        Me.btnMaxValue.Name = "btnMaxValue"
        Me.btnMaxValue.Size = New System.Drawing.Size(26, 23)
        Me.btnMaxValue.TabIndex = 21
        Me.btnMaxValue.Text = "..."
        Me.btnMaxValue.UseVisualStyleBackColor = True
        '
        'btnMinValue
        '
        Me.btnMinValue.Location = New System.Drawing.Point(353, 95)
        Me.btnMinValue.Name = "btnMinValue"
        Me.btnMinValue.Size = New System.Drawing.Size(26, 23)
        Me.btnMinValue.TabIndex = 20
        Me.btnMinValue.Text = "..."
        Me.btnMinValue.UseVisualStyleBackColor = True
        '
        'chkShowCommandTools
        '
        Me.chkShowCommandTools.AutoSize = True
        Me.chkShowCommandTools.Location = New System.Drawing.Point(142, 178)
        Me.chkShowCommandTools.Name = "chkShowCommandTools"
        Me.chkShowCommandTools.Size = New System.Drawing.Size(15, 14)
        Me.chkShowCommandTools.TabIndex = 19
        Me.chkShowCommandTools.UseVisualStyleBackColor = True
        '
        'lblShowCommandTools
        '
        Me.lblShowCommandTools.AutoSize = True
        Me.lblShowCommandTools.Location = New System.Drawing.Point(6, 179)
        Me.lblShowCommandTools.Name = "lblShowCommandTools"
        Me.lblShowCommandTools.Size = New System.Drawing.Size(108, 13)
        Me.lblShowCommandTools.TabIndex = 18
        Me.lblShowCommandTools.Text = "Show command tools"
        '
        'txtStep
        '
        Me.txtStep.Location = New System.Drawing.Point(142, 148)
        Me.txtStep.Name = "txtStep"
        Me.txtStep.Size = New System.Drawing.Size(236, 20)
        Me.txtStep.TabIndex = 17
        Me.txtStep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Location = New System.Drawing.Point(4, 153)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(29, 13)
        Me.lblStep.TabIndex = 16
        Me.lblStep.Text = "Step"
        '
        'txtValueMax
        '
        Me.txtValueMax.Enabled = False
        Me.txtValueMax.Location = New System.Drawing.Point(142, 122)
        Me.txtValueMax.Name = "txtValueMax"
        Me.txtValueMax.Size = New System.Drawing.Size(209, 20)
        Me.txtValueMax.TabIndex = 15
        Me.txtValueMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValueMax
        '
        Me.lblValueMax.AutoSize = True
        Me.lblValueMax.Location = New System.Drawing.Point(4, 127)
        Me.lblValueMax.Name = "lblValueMax"
        Me.lblValueMax.Size = New System.Drawing.Size(57, 13)
        Me.lblValueMax.TabIndex = 14
        Me.lblValueMax.Text = "Max Value"
        '
        'txtValueMin
        '
        Me.txtValueMin.Enabled = False
        Me.txtValueMin.Location = New System.Drawing.Point(142, 96)
        Me.txtValueMin.Name = "txtValueMin"
        Me.txtValueMin.Size = New System.Drawing.Size(209, 20)
        Me.txtValueMin.TabIndex = 13
        Me.txtValueMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblValueMin
        '
        Me.lblValueMin.AutoSize = True
        Me.lblValueMin.Location = New System.Drawing.Point(4, 101)
        Me.lblValueMin.Name = "lblValueMin"
        Me.lblValueMin.Size = New System.Drawing.Size(54, 13)
        Me.lblValueMin.TabIndex = 12
        Me.lblValueMin.Text = "Min Value"
        '
        'cmbDecimalPlaces
        '
        Me.cmbDecimalPlaces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDecimalPlaces.FormattingEnabled = True
        Me.cmbDecimalPlaces.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.cmbDecimalPlaces.Location = New System.Drawing.Point(142, 70)
        Me.cmbDecimalPlaces.Name = "cmbDecimalPlaces"
        Me.cmbDecimalPlaces.Size = New System.Drawing.Size(235, 21)
        Me.cmbDecimalPlaces.TabIndex = 7
        '
        'lblDecimalPlaces
        '
        Me.lblDecimalPlaces.AutoSize = True
        Me.lblDecimalPlaces.Location = New System.Drawing.Point(4, 77)
        Me.lblDecimalPlaces.Name = "lblDecimalPlaces"
        Me.lblDecimalPlaces.Size = New System.Drawing.Size(79, 13)
        Me.lblDecimalPlaces.TabIndex = 6
        Me.lblDecimalPlaces.Text = "Decimal places"
        '
        'txtFattoreConversione
        '
        Me.txtFattoreConversione.Location = New System.Drawing.Point(142, 45)
        Me.txtFattoreConversione.Name = "txtFattoreConversione"
        Me.txtFattoreConversione.Size = New System.Drawing.Size(236, 20)
        Me.txtFattoreConversione.TabIndex = 5
        '
        'lblFattoreConversione
        '
        Me.lblFattoreConversione.AutoSize = True
        Me.lblFattoreConversione.Location = New System.Drawing.Point(4, 50)
        Me.lblFattoreConversione.Name = "lblFattoreConversione"
        Me.lblFattoreConversione.Size = New System.Drawing.Size(90, 13)
        Me.lblFattoreConversione.TabIndex = 4
        Me.lblFattoreConversione.Text = "Conversion factor"
        '
        'txtUM
        '
        Me.txtUM.Location = New System.Drawing.Point(142, 19)
        Me.txtUM.MaxLength = 5
        Me.txtUM.Name = "txtUM"
        Me.txtUM.Size = New System.Drawing.Size(236, 20)
        Me.txtUM.TabIndex = 3
        '
        'lblUM
        '
        Me.lblUM.AutoSize = True
        Me.lblUM.Location = New System.Drawing.Point(4, 24)
        Me.lblUM.Name = "lblUM"
        Me.lblUM.Size = New System.Drawing.Size(24, 13)
        Me.lblUM.TabIndex = 2
        Me.lblUM.Text = "UM"
        '
        'gbValvole
        '
        Me.gbValvole.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbValvole.Controls.Add(Me.txtValoreStatoRaffreddamento)
        Me.gbValvole.Controls.Add(Me.lblValoreStatoRaffreddamento)
        Me.gbValvole.Controls.Add(Me.txtValoreStatoRiscaldamento)
        Me.gbValvole.Controls.Add(Me.lblValoreStatoRiscaldamento)
        Me.gbValvole.Location = New System.Drawing.Point(6, 185)
        Me.gbValvole.Name = "gbValvole"
        Me.gbValvole.Size = New System.Drawing.Size(386, 81)
        Me.gbValvole.TabIndex = 18
        Me.gbValvole.TabStop = False
        '
        'txtValoreStatoRaffreddamento
        '
        Me.txtValoreStatoRaffreddamento.Location = New System.Drawing.Point(142, 42)
        Me.txtValoreStatoRaffreddamento.Name = "txtValoreStatoRaffreddamento"
        Me.txtValoreStatoRaffreddamento.Size = New System.Drawing.Size(236, 20)
        Me.txtValoreStatoRaffreddamento.TabIndex = 21
        '
        'lblValoreStatoRaffreddamento
        '
        Me.lblValoreStatoRaffreddamento.AutoSize = True
        Me.lblValoreStatoRaffreddamento.Location = New System.Drawing.Point(4, 47)
        Me.lblValoreStatoRaffreddamento.Name = "lblValoreStatoRaffreddamento"
        Me.lblValoreStatoRaffreddamento.Size = New System.Drawing.Size(97, 13)
        Me.lblValoreStatoRaffreddamento.TabIndex = 20
        Me.lblValoreStatoRaffreddamento.Text = "Cooling state value"
        '
        'txtValoreStatoRiscaldamento
        '
        Me.txtValoreStatoRiscaldamento.Location = New System.Drawing.Point(142, 16)
        Me.txtValoreStatoRiscaldamento.Name = "txtValoreStatoRiscaldamento"
        Me.txtValoreStatoRiscaldamento.Size = New System.Drawing.Size(236, 20)
        Me.txtValoreStatoRiscaldamento.TabIndex = 5
        '
        'lblValoreStatoRiscaldamento
        '
        Me.lblValoreStatoRiscaldamento.AutoSize = True
        Me.lblValoreStatoRiscaldamento.Location = New System.Drawing.Point(4, 21)
        Me.lblValoreStatoRiscaldamento.Name = "lblValoreStatoRiscaldamento"
        Me.lblValoreStatoRiscaldamento.Size = New System.Drawing.Size(99, 13)
        Me.lblValoreStatoRiscaldamento.TabIndex = 4
        Me.lblValoreStatoRiscaldamento.Text = "Heating stata value"
        '
        'cmbTagType
        '
        Me.cmbTagType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTagType.Enabled = False
        Me.cmbTagType.FormattingEnabled = True
        Me.cmbTagType.Location = New System.Drawing.Point(146, 19)
        Me.cmbTagType.Name = "cmbTagType"
        Me.cmbTagType.Size = New System.Drawing.Size(235, 21)
        Me.cmbTagType.TabIndex = 17
        '
        'lblTagType
        '
        Me.lblTagType.AutoSize = True
        Me.lblTagType.Location = New System.Drawing.Point(8, 26)
        Me.lblTagType.Name = "lblTagType"
        Me.lblTagType.Size = New System.Drawing.Size(53, 13)
        Me.lblTagType.TabIndex = 16
        Me.lblTagType.Text = "Tag Type"
        '
        'cmbTagCommand
        '
        Me.cmbTagCommand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTagCommand.FormattingEnabled = True
        Me.cmbTagCommand.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.cmbTagCommand.Location = New System.Drawing.Point(147, 135)
        Me.cmbTagCommand.Name = "cmbTagCommand"
        Me.cmbTagCommand.Size = New System.Drawing.Size(235, 21)
        Me.cmbTagCommand.TabIndex = 15
        '
        'lblTagCommand
        '
        Me.lblTagCommand.AutoSize = True
        Me.lblTagCommand.Location = New System.Drawing.Point(9, 142)
        Me.lblTagCommand.Name = "lblTagCommand"
        Me.lblTagCommand.Size = New System.Drawing.Size(76, 13)
        Me.lblTagCommand.TabIndex = 14
        Me.lblTagCommand.Text = "Tag Command"
        '
        'cmbTagStato
        '
        Me.cmbTagStato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTagStato.FormattingEnabled = True
        Me.cmbTagStato.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5"})
        Me.cmbTagStato.Location = New System.Drawing.Point(147, 108)
        Me.cmbTagStato.Name = "cmbTagStato"
        Me.cmbTagStato.Size = New System.Drawing.Size(235, 21)
        Me.cmbTagStato.TabIndex = 13
        '
        'lblTagStato
        '
        Me.lblTagStato.AutoSize = True
        Me.lblTagStato.Location = New System.Drawing.Point(9, 115)
        Me.lblTagStato.Name = "lblTagStato"
        Me.lblTagStato.Size = New System.Drawing.Size(54, 13)
        Me.lblTagStato.TabIndex = 12
        Me.lblTagStato.Text = "Tag State"
        '
        'cmbShowIn
        '
        Me.cmbShowIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShowIn.FormattingEnabled = True
        Me.cmbShowIn.Location = New System.Drawing.Point(147, 81)
        Me.cmbShowIn.Name = "cmbShowIn"
        Me.cmbShowIn.Size = New System.Drawing.Size(234, 21)
        Me.cmbShowIn.TabIndex = 3
        '
        'lblShowIn
        '
        Me.lblShowIn.AutoSize = True
        Me.lblShowIn.Location = New System.Drawing.Point(8, 88)
        Me.lblShowIn.Name = "lblShowIn"
        Me.lblShowIn.Size = New System.Drawing.Size(45, 13)
        Me.lblShowIn.TabIndex = 2
        Me.lblShowIn.Text = "Show in"
        '
        'txtEtichetta
        '
        Me.txtEtichetta.Location = New System.Drawing.Point(147, 55)
        Me.txtEtichetta.MaxLength = 20
        Me.txtEtichetta.Name = "txtEtichetta"
        Me.txtEtichetta.Size = New System.Drawing.Size(210, 20)
        Me.txtEtichetta.TabIndex = 1
        '
        'lblEtichetta
        '
        Me.lblEtichetta.AutoSize = True
        Me.lblEtichetta.Location = New System.Drawing.Point(8, 60)
        Me.lblEtichetta.Name = "lblEtichetta"
        Me.lblEtichetta.Size = New System.Drawing.Size(33, 13)
        Me.lblEtichetta.TabIndex = 0
        Me.lblEtichetta.Text = "Label"
        '
        'mnuAmbiente
        '
        Me.mnuAmbiente.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.mnuAmbiente.Name = "MnuTag"
        Me.mnuAmbiente.Size = New System.Drawing.Size(108, 26)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'btnTemplate
        '
        Me.btnTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTemplate.Location = New System.Drawing.Point(152, 456)
        Me.btnTemplate.Name = "btnTemplate"
        Me.btnTemplate.Size = New System.Drawing.Size(136, 31)
        Me.btnTemplate.TabIndex = 3
        Me.btnTemplate.Text = "Modelli"
        Me.btnTemplate.UseVisualStyleBackColor = True
        '
        'frmTermostatoConfigura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 493)
        Me.Controls.Add(Me.btnTemplate)
        Me.Controls.Add(Me.btnChiudi)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 531)
        Me.Name = "frmTermostatoConfigura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurazione Termostato"
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.gbControlli.ResumeLayout(False)
        Me.gbDettagli.ResumeLayout(False)
        Me.gbDettagli.PerformLayout()
        Me.gbGenerico.ResumeLayout(False)
        Me.gbGenerico.PerformLayout()
        Me.gbTemperatura.ResumeLayout(False)
        Me.gbTemperatura.PerformLayout()
        Me.gbValvole.ResumeLayout(False)
        Me.gbValvole.PerformLayout()
        Me.mnuAmbiente.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents gbDettagli As System.Windows.Forms.GroupBox
    Friend WithEvents gbControlli As System.Windows.Forms.GroupBox
    Friend WithEvents tvControlli As System.Windows.Forms.TreeView
    Friend WithEvents lblEtichetta As System.Windows.Forms.Label
    Friend WithEvents gbTemperatura As System.Windows.Forms.GroupBox
    Friend WithEvents txtFattoreConversione As System.Windows.Forms.TextBox
    Friend WithEvents lblFattoreConversione As System.Windows.Forms.Label
    Friend WithEvents txtUM As System.Windows.Forms.TextBox
    Friend WithEvents lblUM As System.Windows.Forms.Label
    Friend WithEvents cmbShowIn As System.Windows.Forms.ComboBox
    Friend WithEvents lblShowIn As System.Windows.Forms.Label
    Friend WithEvents txtEtichetta As System.Windows.Forms.TextBox
    Friend WithEvents cmbDecimalPlaces As System.Windows.Forms.ComboBox
    Friend WithEvents lblDecimalPlaces As System.Windows.Forms.Label
    Friend WithEvents chkShowCommandTools As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowCommandTools As System.Windows.Forms.Label
    Friend WithEvents txtStep As System.Windows.Forms.TextBox
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents txtValueMax As System.Windows.Forms.TextBox
    Friend WithEvents lblValueMax As System.Windows.Forms.Label
    Friend WithEvents txtValueMin As System.Windows.Forms.TextBox
    Friend WithEvents lblValueMin As System.Windows.Forms.Label
    Friend WithEvents gbGenerico As System.Windows.Forms.GroupBox
    Friend WithEvents txtValoreComandoAttivazione As System.Windows.Forms.TextBox
    Friend WithEvents lblValoreComandoAttivazione As System.Windows.Forms.Label
    Friend WithEvents txtValoreStatoAttivo As System.Windows.Forms.TextBox
    Friend WithEvents lblValoreStatoAttivo As System.Windows.Forms.Label
    Friend WithEvents txtGroup As System.Windows.Forms.TextBox
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents txtValoreComandoDisattivazione As System.Windows.Forms.TextBox
    Friend WithEvents lblValoreComandoDisattivazione As System.Windows.Forms.Label
    Friend WithEvents txtValoreStatoInattivo As System.Windows.Forms.TextBox
    Friend WithEvents lblValoreStatoDisattivo As System.Windows.Forms.Label
    Friend WithEvents cmbTagCommand As System.Windows.Forms.ComboBox
    Friend WithEvents lblTagCommand As System.Windows.Forms.Label
    Friend WithEvents cmbTagStato As System.Windows.Forms.ComboBox
    Friend WithEvents lblTagStato As System.Windows.Forms.Label
    Friend WithEvents ImageListControlli As System.Windows.Forms.ImageList
    Friend WithEvents cmbTagType As System.Windows.Forms.ComboBox
    Friend WithEvents lblTagType As System.Windows.Forms.Label
    Friend WithEvents mnuAmbiente As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTemplate As System.Windows.Forms.Button
    Friend WithEvents txtGroupLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblGroupLabel As System.Windows.Forms.Label
    Friend WithEvents gbValvole As System.Windows.Forms.GroupBox
    Friend WithEvents txtValoreStatoRaffreddamento As System.Windows.Forms.TextBox
    Friend WithEvents lblValoreStatoRaffreddamento As System.Windows.Forms.Label
    Friend WithEvents txtValoreStatoRiscaldamento As System.Windows.Forms.TextBox
    Friend WithEvents lblValoreStatoRiscaldamento As System.Windows.Forms.Label
    Friend WithEvents btnMaxValue As System.Windows.Forms.Button
    Friend WithEvents btnMinValue As System.Windows.Forms.Button
    Friend WithEvents chkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblReadOnly As System.Windows.Forms.Label
    Friend WithEvents btMultiLang As System.Windows.Forms.Button
End Class
