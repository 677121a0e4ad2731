Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImpostazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MyGalteRoConnettiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnettiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.LinguaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ItalianoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FranceseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpagnoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RumenoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortogheseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DriverToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PLCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PuntiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PuntiImportaToolStripMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DaBusIPerBusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InimToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimpleHomeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TelldusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.THEBusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DumpTagsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadTagsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AmbientiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScenariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ScriptEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VariabiliInterneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParametriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuUsers = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DestinatariSMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.AzioniToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ParametriToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GalteroMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapEditorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolConfECHOBUSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewInBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformazioniLicenzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stripMenu = New System.Windows.Forms.ToolStrip()
        Me.sbConnect = New System.Windows.Forms.ToolStripButton()
        Me.sbDisconnect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.sbDrivers = New System.Windows.Forms.ToolStripButton()
        Me.sbDevices = New System.Windows.Forms.ToolStripButton()
        Me.sbTags = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.sbRooms = New System.Windows.Forms.ToolStripButton()
        Me.sbMaps = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.sbParameters = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.stripMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.MenuBar
        Me.MenuStrip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ConfiguraToolStripMenuItem, Me.GalteroMapToolStripMenuItem, Me.EditMenu, Me.ViewMenu, Me.ToolsMenu, Me.WindowsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.MenuStrip.Size = New System.Drawing.Size(805, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.BackColor = System.Drawing.SystemColors.Control
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ToolStripSeparator3, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripSeparator4, Me.ImpostazioniToolStripMenuItem, Me.MyGalteRoConnettiMenuItem, Me.DisconnettiToolStripMenuItem, Me.ToolStripSeparator10, Me.LinguaToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.FileMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileMenu.ForeColor = System.Drawing.Color.Black
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(38, 20)
        Me.FileMenu.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.NewToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.NewToolStripMenuItem.Text = "Nuovo progetto"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(224, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.OpenToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.OpenToolStripMenuItem.Text = "&Importa progetto"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.SaveToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.SaveToolStripMenuItem.Text = "Esporta Progetto"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(224, 6)
        '
        'ImpostazioniToolStripMenuItem
        '
        Me.ImpostazioniToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ImpostazioniToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ImpostazioniToolStripMenuItem.Image = CType(resources.GetObject("ImpostazioniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ImpostazioniToolStripMenuItem.Name = "ImpostazioniToolStripMenuItem"
        Me.ImpostazioniToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ImpostazioniToolStripMenuItem.Text = "Connetti"
        '
        'MyGalteRoConnettiMenuItem
        '
        Me.MyGalteRoConnettiMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.MyGalteRoConnettiMenuItem.ForeColor = System.Drawing.Color.Black
        Me.MyGalteRoConnettiMenuItem.Image = CType(resources.GetObject("MyGalteRoConnettiMenuItem.Image"), System.Drawing.Image)
        Me.MyGalteRoConnettiMenuItem.Name = "MyGalteRoConnettiMenuItem"
        Me.MyGalteRoConnettiMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.MyGalteRoConnettiMenuItem.Text = "MyGalteRo"
        '
        'DisconnettiToolStripMenuItem
        '
        Me.DisconnettiToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.DisconnettiToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.DisconnettiToolStripMenuItem.Image = CType(resources.GetObject("DisconnettiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DisconnettiToolStripMenuItem.Name = "DisconnettiToolStripMenuItem"
        Me.DisconnettiToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.DisconnettiToolStripMenuItem.Text = "Disconnetti"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(224, 6)
        '
        'LinguaToolStripMenuItem
        '
        Me.LinguaToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.LinguaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItalianoToolStripMenuItem, Me.EnglishToolStripMenuItem, Me.FranceseToolStripMenuItem, Me.SpagnoloToolStripMenuItem, Me.RumenoToolStripMenuItem, Me.PortogheseToolStripMenuItem})
        Me.LinguaToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.LinguaToolStripMenuItem.Name = "LinguaToolStripMenuItem"
        Me.LinguaToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.LinguaToolStripMenuItem.Text = "Lingua Ishape"
        '
        'ItalianoToolStripMenuItem
        '
        Me.ItalianoToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ItalianoToolStripMenuItem.Name = "ItalianoToolStripMenuItem"
        Me.ItalianoToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ItalianoToolStripMenuItem.Text = "Italiano"
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        Me.EnglishToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.EnglishToolStripMenuItem.Text = "English"
        '
        'FranceseToolStripMenuItem
        '
        Me.FranceseToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.FranceseToolStripMenuItem.Enabled = False
        Me.FranceseToolStripMenuItem.Name = "FranceseToolStripMenuItem"
        Me.FranceseToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.FranceseToolStripMenuItem.Text = "Français"
        Me.FranceseToolStripMenuItem.Visible = False
        '
        'SpagnoloToolStripMenuItem
        '
        Me.SpagnoloToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.SpagnoloToolStripMenuItem.Enabled = False
        Me.SpagnoloToolStripMenuItem.Name = "SpagnoloToolStripMenuItem"
        Me.SpagnoloToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.SpagnoloToolStripMenuItem.Text = "Español"
        Me.SpagnoloToolStripMenuItem.Visible = False
        '
        'RumenoToolStripMenuItem
        '
        Me.RumenoToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.RumenoToolStripMenuItem.Enabled = False
        Me.RumenoToolStripMenuItem.Name = "RumenoToolStripMenuItem"
        Me.RumenoToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.RumenoToolStripMenuItem.Text = "Română"
        Me.RumenoToolStripMenuItem.Visible = False
        '
        'PortogheseToolStripMenuItem
        '
        Me.PortogheseToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.PortogheseToolStripMenuItem.Enabled = False
        Me.PortogheseToolStripMenuItem.Name = "PortogheseToolStripMenuItem"
        Me.PortogheseToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.PortogheseToolStripMenuItem.Text = "Português"
        Me.PortogheseToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(224, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(227, 22)
        Me.ExitToolStripMenuItem.Text = "Esci"
        '
        'ConfiguraToolStripMenuItem
        '
        Me.ConfiguraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DriverToolStripMenuItem, Me.PLCToolStripMenuItem, Me.PuntiToolStripMenuItem, Me.PuntiImportaToolStripMenu, Me.ToolStripMenuItem1, Me.AmbientiToolStripMenuItem, Me.ScenariToolStripMenuItem, Me.ToolStripMenuItem4, Me.ScriptEditorToolStripMenuItem, Me.VariabiliInterneToolStripMenuItem, Me.ToolStripMenuItem3, Me.ParametriToolStripMenuItem, Me.ToolStripMenuUsers, Me.ToolStripSeparator9, Me.AzioniToolStripMenuItem})
        Me.ConfiguraToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfiguraToolStripMenuItem.Name = "ConfiguraToolStripMenuItem"
        Me.ConfiguraToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.ConfiguraToolStripMenuItem.Text = "port "
        '
        'DriverToolStripMenuItem
        '
        Me.DriverToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.DriverToolStripMenuItem.Image = CType(resources.GetObject("DriverToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DriverToolStripMenuItem.Name = "DriverToolStripMenuItem"
        Me.DriverToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DriverToolStripMenuItem.Text = "Drivers"
        '
        'PLCToolStripMenuItem
        '
        Me.PLCToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.PLCToolStripMenuItem.Image = CType(resources.GetObject("PLCToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PLCToolStripMenuItem.Name = "PLCToolStripMenuItem"
        Me.PLCToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.PLCToolStripMenuItem.Text = "Dispositivi"
        '
        'PuntiToolStripMenuItem
        '
        Me.PuntiToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.PuntiToolStripMenuItem.Image = CType(resources.GetObject("PuntiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PuntiToolStripMenuItem.Name = "PuntiToolStripMenuItem"
        Me.PuntiToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.PuntiToolStripMenuItem.Text = "Punti"
        '
        'PuntiImportaToolStripMenu
        '
        Me.PuntiImportaToolStripMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DaBusIPerBusToolStripMenuItem, Me.InimToolStripMenuItem, Me.SimpleHomeToolStripMenuItem, Me.TelldusToolStripMenuItem, Me.THEBusToolStripMenuItem, Me.ToolStripSeparator5, Me.DumpTagsToolStripMenuItem, Me.LoadTagsToolStripMenuItem})
        Me.PuntiImportaToolStripMenu.Image = CType(resources.GetObject("PuntiImportaToolStripMenu.Image"), System.Drawing.Image)
        Me.PuntiImportaToolStripMenu.Name = "PuntiImportaToolStripMenu"
        Me.PuntiImportaToolStripMenu.Size = New System.Drawing.Size(166, 22)
        Me.PuntiImportaToolStripMenu.Text = "Importa punti"
        '
        'DaBusIPerBusToolStripMenuItem
        '
        Me.DaBusIPerBusToolStripMenuItem.Name = "DaBusIPerBusToolStripMenuItem"
        Me.DaBusIPerBusToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.DaBusIPerBusToolStripMenuItem.Text = "Da bus IPerBus"
        Me.DaBusIPerBusToolStripMenuItem.Visible = False
        '
        'InimToolStripMenuItem
        '
        Me.InimToolStripMenuItem.Name = "InimToolStripMenuItem"
        Me.InimToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.InimToolStripMenuItem.Text = "Inim"
        '
        'SimpleHomeToolStripMenuItem
        '
        Me.SimpleHomeToolStripMenuItem.Name = "SimpleHomeToolStripMenuItem"
        Me.SimpleHomeToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SimpleHomeToolStripMenuItem.Text = "SimpleHome"
        '
        'TelldusToolStripMenuItem
        '
        Me.TelldusToolStripMenuItem.Name = "TelldusToolStripMenuItem"
        Me.TelldusToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.TelldusToolStripMenuItem.Text = "Telldus"
        '
        'THEBusToolStripMenuItem
        '
        Me.THEBusToolStripMenuItem.Name = "THEBusToolStripMenuItem"
        Me.THEBusToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.THEBusToolStripMenuItem.Text = "THE Bus"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(160, 6)
        '
        'DumpTagsToolStripMenuItem
        '
        Me.DumpTagsToolStripMenuItem.Name = "DumpTagsToolStripMenuItem"
        Me.DumpTagsToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.DumpTagsToolStripMenuItem.Text = "Dump Tags"
        '
        'LoadTagsToolStripMenuItem
        '
        Me.LoadTagsToolStripMenuItem.Name = "LoadTagsToolStripMenuItem"
        Me.LoadTagsToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.LoadTagsToolStripMenuItem.Text = "Load Tags"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(163, 6)
        '
        'AmbientiToolStripMenuItem
        '
        Me.AmbientiToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.AmbientiToolStripMenuItem.Image = CType(resources.GetObject("AmbientiToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AmbientiToolStripMenuItem.Name = "AmbientiToolStripMenuItem"
        Me.AmbientiToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AmbientiToolStripMenuItem.Text = "Ambienti"
        '
        'ScenariToolStripMenuItem
        '
        Me.ScenariToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ScenariToolStripMenuItem.Enabled = False
        Me.ScenariToolStripMenuItem.Name = "ScenariToolStripMenuItem"
        Me.ScenariToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ScenariToolStripMenuItem.Text = "Scenari"
        Me.ScenariToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(163, 6)
        '
        'ScriptEditorToolStripMenuItem
        '
        Me.ScriptEditorToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ScriptEditorToolStripMenuItem.Name = "ScriptEditorToolStripMenuItem"
        Me.ScriptEditorToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ScriptEditorToolStripMenuItem.Text = "Script Editor"
        '
        'VariabiliInterneToolStripMenuItem
        '
        Me.VariabiliInterneToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.VariabiliInterneToolStripMenuItem.Name = "VariabiliInterneToolStripMenuItem"
        Me.VariabiliInterneToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.VariabiliInterneToolStripMenuItem.Text = "Variabili Interne"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(163, 6)
        '
        'ParametriToolStripMenuItem
        '
        Me.ParametriToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ParametriToolStripMenuItem.Image = CType(resources.GetObject("ParametriToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParametriToolStripMenuItem.Name = "ParametriToolStripMenuItem"
        Me.ParametriToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ParametriToolStripMenuItem.Text = "Parametri"
        '
        'ToolStripMenuUsers
        '
        Me.ToolStripMenuUsers.Name = "ToolStripMenuUsers"
        Me.ToolStripMenuUsers.Size = New System.Drawing.Size(166, 22)
        Me.ToolStripMenuUsers.Text = "Utenti"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(163, 6)
        Me.ToolStripSeparator9.Visible = False
        '
        'AzioniToolStripMenuItem
        '
        Me.AzioniToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.AzioniToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DestinatariSMSToolStripMenuItem, Me.ToolStripMenuItem6, Me.AzioniToolStripMenuItem1, Me.RegoleToolStripMenuItem, Me.ToolStripMenuItem5, Me.ParametriToolStripMenuItem1})
        Me.AzioniToolStripMenuItem.Image = CType(resources.GetObject("AzioniToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AzioniToolStripMenuItem.Name = "AzioniToolStripMenuItem"
        Me.AzioniToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AzioniToolStripMenuItem.Text = "Notifiche"
        '
        'DestinatariSMSToolStripMenuItem
        '
        Me.DestinatariSMSToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.DestinatariSMSToolStripMenuItem.Name = "DestinatariSMSToolStripMenuItem"
        Me.DestinatariSMSToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.DestinatariSMSToolStripMenuItem.Text = "Destinatari"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(133, 6)
        '
        'AzioniToolStripMenuItem1
        '
        Me.AzioniToolStripMenuItem1.BackColor = System.Drawing.SystemColors.Control
        Me.AzioniToolStripMenuItem1.Name = "AzioniToolStripMenuItem1"
        Me.AzioniToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.AzioniToolStripMenuItem1.Text = "Azioni"
        '
        'RegoleToolStripMenuItem
        '
        Me.RegoleToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.RegoleToolStripMenuItem.Name = "RegoleToolStripMenuItem"
        Me.RegoleToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.RegoleToolStripMenuItem.Text = "Regole"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(133, 6)
        '
        'ParametriToolStripMenuItem1
        '
        Me.ParametriToolStripMenuItem1.BackColor = System.Drawing.SystemColors.Control
        Me.ParametriToolStripMenuItem1.Name = "ParametriToolStripMenuItem1"
        Me.ParametriToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.ParametriToolStripMenuItem1.Text = "Parametri"
        '
        'GalteroMapToolStripMenuItem
        '
        Me.GalteroMapToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MapEditorToolStripMenuItem})
        Me.GalteroMapToolStripMenuItem.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GalteroMapToolStripMenuItem.Name = "GalteroMapToolStripMenuItem"
        Me.GalteroMapToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.GalteroMapToolStripMenuItem.Text = "Map Editor"
        '
        'MapEditorToolStripMenuItem
        '
        Me.MapEditorToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.MapEditorToolStripMenuItem.Image = CType(resources.GetObject("MapEditorToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MapEditorToolStripMenuItem.Name = "MapEditorToolStripMenuItem"
        Me.MapEditorToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.MapEditorToolStripMenuItem.Text = "Map Editor"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator7, Me.SelectAllToolStripMenuItem})
        Me.EditMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(65, 20)
        Me.EditMenu.Text = "&Modifica"
        Me.EditMenu.Visible = False
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.UndoToolStripMenuItem.Text = "&Annulla"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.RedoToolStripMenuItem.Image = CType(resources.GetObject("RedoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RedoToolStripMenuItem.Text = "&Ripristina"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(210, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.CutToolStripMenuItem.Text = "&Taglia"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.CopyToolStripMenuItem.Text = "&Copia"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.PasteToolStripMenuItem.Text = "&Incolla"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(210, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.SelectAllToolStripMenuItem.Text = "Seleziona &tutto"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.ViewMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(75, 20)
        Me.ViewMenu.Text = "&Visualizza"
        Me.ViewMenu.Visible = False
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Barra degli strumenti"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Barra di stato"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.OptionToolConfECHOBUSToolStripMenuItem, Me.ViewInBrowserToolStripMenuItem, Me.ToolStripSeparator14, Me.SelectBrowserToolStripMenuItem})
        Me.ToolsMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(75, 20)
        Me.ToolsMenu.Text = "&Strumenti"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.OptionsToolStripMenuItem.Image = CType(resources.GetObject("OptionsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.OptionsToolStripMenuItem.Text = "Riavvia DBE.net"
        '
        'OptionToolConfECHOBUSToolStripMenuItem
        '
        Me.OptionToolConfECHOBUSToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.OptionToolConfECHOBUSToolStripMenuItem.Image = CType(resources.GetObject("OptionToolConfECHOBUSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OptionToolConfECHOBUSToolStripMenuItem.Name = "OptionToolConfECHOBUSToolStripMenuItem"
        Me.OptionToolConfECHOBUSToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.OptionToolConfECHOBUSToolStripMenuItem.Text = "echo bus"
        '
        'ViewInBrowserToolStripMenuItem
        '
        Me.ViewInBrowserToolStripMenuItem.Name = "ViewInBrowserToolStripMenuItem"
        Me.ViewInBrowserToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ViewInBrowserToolStripMenuItem.Text = "View in browser"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(163, 6)
        '
        'SelectBrowserToolStripMenuItem
        '
        Me.SelectBrowserToolStripMenuItem.Name = "SelectBrowserToolStripMenuItem"
        Me.SelectBrowserToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.SelectBrowserToolStripMenuItem.Text = "select browser"
        '
        'WindowsMenu
        '
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem})
        Me.WindowsMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WindowsMenu.Name = "WindowsMenu"
        Me.WindowsMenu.Size = New System.Drawing.Size(64, 20)
        Me.WindowsMenu.Text = "&Finestre"
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        Me.NewWindowToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.NewWindowToolStripMenuItem.Text = "&Nuova finestra"
        Me.NewWindowToolStripMenuItem.Visible = False
        '
        'CascadeToolStripMenuItem
        '
        Me.CascadeToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        Me.CascadeToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CascadeToolStripMenuItem.Text = "&Sovrapponi"
        '
        'TileVerticalToolStripMenuItem
        '
        Me.TileVerticalToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        Me.TileVerticalToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.TileVerticalToolStripMenuItem.Text = "Affianca &verticalmente"
        '
        'TileHorizontalToolStripMenuItem
        '
        Me.TileHorizontalToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        Me.TileHorizontalToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.TileHorizontalToolStripMenuItem.Text = "Affianca &orizzontalmente"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CloseAllToolStripMenuItem.Text = "C&hiudi tutte"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        Me.ArrangeIconsToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ArrangeIconsToolStripMenuItem.Text = "&Disponi icone"
        Me.ArrangeIconsToolStripMenuItem.Visible = False
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.IndexToolStripMenuItem, Me.SearchToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.InformazioniLicenzaToolStripMenuItem})
        Me.HelpMenu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(25, 20)
        Me.HelpMenu.Text = "&?"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ContentsToolStripMenuItem.Text = "&Sommario"
        Me.ContentsToolStripMenuItem.Visible = False
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.IndexToolStripMenuItem.Image = CType(resources.GetObject("IndexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.IndexToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.IndexToolStripMenuItem.Text = "&Indice"
        Me.IndexToolStripMenuItem.Visible = False
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SearchToolStripMenuItem.Text = "&Cerca"
        Me.SearchToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(189, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AboutToolStripMenuItem.Text = "Informazioni su"
        '
        'InformazioniLicenzaToolStripMenuItem
        '
        Me.InformazioniLicenzaToolStripMenuItem.Name = "InformazioniLicenzaToolStripMenuItem"
        Me.InformazioniLicenzaToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.InformazioniLicenzaToolStripMenuItem.Text = "Informazioni licenza"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.PrintToolStripButton, Me.PrintPreviewToolStripButton, Me.ToolStripSeparator2, Me.HelpToolStripButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(805, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        Me.ToolStrip.Visible = False
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NewToolStripButton.Text = "Nuova"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "Apri"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "Salva"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "Stampa"
        '
        'PrintPreviewToolStripButton
        '
        Me.PrintPreviewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewToolStripButton.Image = CType(resources.GetObject("PrintPreviewToolStripButton.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripButton.Name = "PrintPreviewToolStripButton"
        Me.PrintPreviewToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewToolStripButton.Text = "Anteprima di stampa"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.HelpToolStripButton.Text = "?"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 497)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Padding = New System.Windows.Forms.Padding(1, 0, 17, 0)
        Me.StatusStrip.Size = New System.Drawing.Size(738, 26)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        Me.StatusStrip.Visible = False
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(33, 21)
        Me.ToolStripStatusLabel.Text = "Stato"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Gray
        Me.StatusStrip1.BackgroundImage = CType(resources.GetObject("StatusStrip1.BackgroundImage"), System.Drawing.Image)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 544)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 17, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(805, 22)
        Me.StatusStrip1.TabIndex = 9
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Navy
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'stripMenu
        '
        Me.stripMenu.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.stripMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbConnect, Me.sbDisconnect, Me.ToolStripSeparator11, Me.sbDrivers, Me.sbDevices, Me.sbTags, Me.ToolStripSeparator12, Me.sbRooms, Me.sbMaps, Me.ToolStripSeparator13, Me.sbParameters})
        Me.stripMenu.Location = New System.Drawing.Point(0, 24)
        Me.stripMenu.Name = "stripMenu"
        Me.stripMenu.Size = New System.Drawing.Size(805, 63)
        Me.stripMenu.TabIndex = 11
        Me.stripMenu.Text = "stripMenu"
        '
        'sbConnect
        '
        Me.sbConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbConnect.Image = CType(resources.GetObject("sbConnect.Image"), System.Drawing.Image)
        Me.sbConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbConnect.Name = "sbConnect"
        Me.sbConnect.Size = New System.Drawing.Size(52, 60)
        Me.sbConnect.Text = "ToolStripButton1"
        Me.sbConnect.ToolTipText = "Connect"
        '
        'sbDisconnect
        '
        Me.sbDisconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbDisconnect.Image = CType(resources.GetObject("sbDisconnect.Image"), System.Drawing.Image)
        Me.sbDisconnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbDisconnect.Name = "sbDisconnect"
        Me.sbDisconnect.Size = New System.Drawing.Size(52, 60)
        Me.sbDisconnect.Text = "ToolStripButton1"
        Me.sbDisconnect.ToolTipText = "Disconnect"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 63)
        '
        'sbDrivers
        '
        Me.sbDrivers.AutoSize = False
        Me.sbDrivers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbDrivers.Image = CType(resources.GetObject("sbDrivers.Image"), System.Drawing.Image)
        Me.sbDrivers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbDrivers.Name = "sbDrivers"
        Me.sbDrivers.Size = New System.Drawing.Size(60, 60)
        Me.sbDrivers.Text = "ToolStripButton1"
        Me.sbDrivers.ToolTipText = "Drivers"
        '
        'sbDevices
        '
        Me.sbDevices.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbDevices.Image = CType(resources.GetObject("sbDevices.Image"), System.Drawing.Image)
        Me.sbDevices.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbDevices.Name = "sbDevices"
        Me.sbDevices.Size = New System.Drawing.Size(52, 60)
        Me.sbDevices.Text = "ToolStripButton1"
        Me.sbDevices.ToolTipText = "Devices"
        '
        'sbTags
        '
        Me.sbTags.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbTags.Image = CType(resources.GetObject("sbTags.Image"), System.Drawing.Image)
        Me.sbTags.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbTags.Name = "sbTags"
        Me.sbTags.Size = New System.Drawing.Size(52, 60)
        Me.sbTags.Text = "ToolStripButton1"
        Me.sbTags.ToolTipText = "Tags"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 63)
        '
        'sbRooms
        '
        Me.sbRooms.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbRooms.Image = CType(resources.GetObject("sbRooms.Image"), System.Drawing.Image)
        Me.sbRooms.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbRooms.Name = "sbRooms"
        Me.sbRooms.Size = New System.Drawing.Size(52, 60)
        Me.sbRooms.Text = "ToolStripButton1"
        Me.sbRooms.ToolTipText = "Rooms"
        '
        'sbMaps
        '
        Me.sbMaps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbMaps.Image = CType(resources.GetObject("sbMaps.Image"), System.Drawing.Image)
        Me.sbMaps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbMaps.Name = "sbMaps"
        Me.sbMaps.Size = New System.Drawing.Size(52, 60)
        Me.sbMaps.Text = "ToolStripButton1"
        Me.sbMaps.ToolTipText = "Maps"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 63)
        '
        'sbParameters
        '
        Me.sbParameters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.sbParameters.Image = CType(resources.GetObject("sbParameters.Image"), System.Drawing.Image)
        Me.sbParameters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sbParameters.Name = "sbParameters"
        Me.sbParameters.Size = New System.Drawing.Size(52, 60)
        Me.sbParameters.Text = "ToolStripButton1"
        Me.sbParameters.ToolTipText = "Settings"
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SlateGray
        Me.ClientSize = New System.Drawing.Size(805, 566)
        Me.Controls.Add(Me.stripMenu)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MDIParent1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.stripMenu.ResumeLayout(False)
        Me.stripMenu.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
