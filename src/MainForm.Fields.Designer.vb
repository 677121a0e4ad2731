Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ScenariToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostazioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ScriptEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametriToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VariabiliInterneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisconnettiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinguaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalianoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnglishToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FranceseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpagnoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RumenoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortogheseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GalteroMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MapEditorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MyGalteRoConnettiMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AzioniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AzioniToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametriToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DestinatariSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionToolConfECHOBUSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PuntiImportaToolStripMenu As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents DaBusIPerBusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents stripMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents sbDrivers As System.Windows.Forms.ToolStripButton
    Friend WithEvents sbConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents sbDisconnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sbDevices As System.Windows.Forms.ToolStripButton
    Friend WithEvents sbTags As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sbRooms As System.Windows.Forms.ToolStripButton
    Friend WithEvents sbMaps As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sbParameters As System.Windows.Forms.ToolStripButton
    Friend WithEvents InimToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
