Partial Public Class NotificheRegole
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TimerProgressBar As System.Windows.Forms.Timer
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ImageListConfig As System.Windows.Forms.ImageList
    Friend WithEvents iconsButtons As System.Windows.Forms.ImageList
    Friend WithEvents iconsPanel As System.Windows.Forms.ImageList
    Friend WithEvents iconsTreeView As System.Windows.Forms.ImageList
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents PanelDettaglio As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxDettaglio As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxElencoUtenti As System.Windows.Forms.GroupBox
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Griglia As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Griglia_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton41 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotificheRegole))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.TimerProgressBar = New System.Windows.Forms.Timer(Me.components)
        Me.iconsPanel = New System.Windows.Forms.ImageList(Me.components)
        Me.iconsTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListConfig = New System.Windows.Forms.ImageList(Me.components)
        Me.iconsButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel = New System.Windows.Forms.Panel
        Me.PanelDettaglio = New System.Windows.Forms.Panel
        Me.GroupBoxDettaglio = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton41 = New System.Windows.Forms.ToolBarButton
        Me.Griglia = New FarPoint.Win.Spread.FpSpread
        Me.Griglia_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.GroupBoxElencoUtenti = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        Me.PanelDettaglio.SuspendLayout()
        Me.GroupBoxDettaglio.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxElencoUtenti.SuspendLayout()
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
        Me.ToolBar.Divider = False
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageListStandardButtons
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(967, 26)
        Me.ToolBar.TabIndex = 51
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = False
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "NUOVO"
        Me.ToolBarButton1.ToolTipText = "Aggiungi dispositivo"
        Me.ToolBarButton1.Visible = False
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
        Me.Panel.Size = New System.Drawing.Size(967, 546)
        Me.Panel.TabIndex = 52
        '
        'PanelDettaglio
        '
        Me.PanelDettaglio.Controls.Add(Me.GroupBoxDettaglio)
        Me.PanelDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDettaglio.Location = New System.Drawing.Point(269, 0)
        Me.PanelDettaglio.Name = "PanelDettaglio"
        Me.PanelDettaglio.Size = New System.Drawing.Size(698, 546)
        Me.PanelDettaglio.TabIndex = 52
        '
        'GroupBoxDettaglio
        '
        Me.GroupBoxDettaglio.BackColor = System.Drawing.Color.LightGray
        Me.GroupBoxDettaglio.Controls.Add(Me.Panel1)
        Me.GroupBoxDettaglio.Controls.Add(Me.Griglia)
        Me.GroupBoxDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxDettaglio.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDettaglio.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxDettaglio.Name = "GroupBoxDettaglio"
        Me.GroupBoxDettaglio.Size = New System.Drawing.Size(698, 546)
        Me.GroupBoxDettaglio.TabIndex = 0
        Me.GroupBoxDettaglio.TabStop = False
        Me.GroupBoxDettaglio.Text = "Regole Tag"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolBar2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(663, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(32, 526)
        Me.Panel1.TabIndex = 3
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton41})
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.ImageList = Me.ImageListStandardButtons
        Me.ToolBar2.Location = New System.Drawing.Point(8, 0)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(24, 526)
        Me.ToolBar2.TabIndex = 57
        '
        'ToolBarButton41
        '
        Me.ToolBarButton41.ImageIndex = 3
        Me.ToolBarButton41.Name = "ToolBarButton41"
        Me.ToolBarButton41.Tag = "ELIMINA"
        Me.ToolBarButton41.ToolTipText = "Elimina controllo selezionato"
        '
        'Griglia
        '
        Me.Griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Griglia.BackColor = System.Drawing.Color.LightGray
        Me.Griglia.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentRow
        Me.Griglia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Griglia.Location = New System.Drawing.Point(6, 17)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Griglia_Sheet1})
        Me.Griglia.Size = New System.Drawing.Size(659, 523)
        Me.Griglia.TabIndex = 0
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Griglia.TextTipAppearance = TipAppearance1
        '
        'Griglia_Sheet1
        '
        Me.Griglia_Sheet1.Models = CType(resources.GetObject("Griglia_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.Griglia_Sheet1.SheetName = "Sheet1"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.LightGray
        Me.Splitter1.Location = New System.Drawing.Point(265, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 546)
        Me.Splitter1.TabIndex = 51
        Me.Splitter1.TabStop = False
        '
        'GroupBoxElencoUtenti
        '
        Me.GroupBoxElencoUtenti.BackColor = System.Drawing.Color.LightGray
        Me.GroupBoxElencoUtenti.Controls.Add(Me.Button2)
        Me.GroupBoxElencoUtenti.Controls.Add(Me.Button1)
        Me.GroupBoxElencoUtenti.Controls.Add(Me.TreeView)
        Me.GroupBoxElencoUtenti.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBoxElencoUtenti.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxElencoUtenti.Location = New System.Drawing.Point(0, 0)
        Me.GroupBoxElencoUtenti.Name = "GroupBoxElencoUtenti"
        Me.GroupBoxElencoUtenti.Size = New System.Drawing.Size(265, 546)
        Me.GroupBoxElencoUtenti.TabIndex = 50
        Me.GroupBoxElencoUtenti.TabStop = False
        Me.GroupBoxElencoUtenti.Text = "Elenco Tags"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(149, 14)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 25)
        Me.Button2.TabIndex = 55
        Me.Button2.Text = "Tutti"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(4, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 25)
        Me.Button1.TabIndex = 54
        Me.Button1.Text = "Filtra"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'TreeView
        '
        Me.TreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TreeView.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView.HideSelection = False
        Me.TreeView.Location = New System.Drawing.Point(3, 14)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowPlusMinus = False
        Me.TreeView.ShowRootLines = False
        Me.TreeView.Size = New System.Drawing.Size(258, 529)
        Me.TreeView.Sorted = True
        Me.TreeView.TabIndex = 53
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'NotificheRegole
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(967, 572)
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.ToolBar)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "NotificheRegole"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Regole Notifiche"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        Me.PanelDettaglio.ResumeLayout(False)
        Me.GroupBoxDettaglio.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxElencoUtenti.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
