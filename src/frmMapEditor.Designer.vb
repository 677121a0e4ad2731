Partial Class frmMapEditor
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMapEditor))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ImageListControlliLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListControlliSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbMapType = New System.Windows.Forms.CheckBox
        Me.cbDefault = New System.Windows.Forms.CheckBox
        Me.btnCaricaImmagine = New System.Windows.Forms.Button
        Me.btnAssTelecamere = New System.Windows.Forms.Button
        Me.btnRinomina = New System.Windows.Forms.Button
        Me.btnSu = New System.Windows.Forms.Button
        Me.btnGiu = New System.Windows.Forms.Button
        Me.btnElimina = New System.Windows.Forms.Button
        Me.btnNuovo = New System.Windows.Forms.Button
        Me.ListMappe = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Griglia = New FarPoint.Win.Spread.FpSpread
        Me.Griglia_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.cmbAmbienti = New System.Windows.Forms.ComboBox
        Me.grpMappa = New System.Windows.Forms.GroupBox
        Me.pnlMappa = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ListMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DettagliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IconeGrandiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IconePiccoleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AffiancaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.ToolStripButtonNuovo = New System.Windows.Forms.ToolStripButton
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonImmagineSfondo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonTelecamere = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonParametri = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonDimensioniMappa = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButtonEsci = New System.Windows.Forms.ToolStripButton
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMappa.SuspendLayout()
        Me.pnlMappa.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListMenu.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListView1.LargeImageList = Me.ImageListControlliLarge
        Me.ListView1.Location = New System.Drawing.Point(4, 43)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(336, 256)
        Me.ListView1.SmallImageList = Me.ImageListControlliSmall
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ImageListControlliLarge
        '
        Me.ImageListControlliLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListControlliLarge.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageListControlliLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListControlliSmall
        '
        Me.ImageListControlliSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListControlliSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListControlliSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'TextBox1
        '
        Me.TextBox1.AllowDrop = True
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(9, 658)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(811, 21)
        Me.TextBox1.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Location = New System.Drawing.Point(5, 42)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(965, 608)
        Me.Panel1.TabIndex = 6
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainer1.MinimumSize = New System.Drawing.Size(345, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1MinSize = 300
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpMappa)
        Me.SplitContainer1.Size = New System.Drawing.Size(965, 608)
        Me.SplitContainer1.SplitterDistance = 345
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Size = New System.Drawing.Size(345, 608)
        Me.SplitContainer2.SplitterDistance = 302
        Me.SplitContainer2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbMapType)
        Me.GroupBox1.Controls.Add(Me.cbDefault)
        Me.GroupBox1.Controls.Add(Me.btnCaricaImmagine)
        Me.GroupBox1.Controls.Add(Me.btnAssTelecamere)
        Me.GroupBox1.Controls.Add(Me.btnRinomina)
        Me.GroupBox1.Controls.Add(Me.btnSu)
        Me.GroupBox1.Controls.Add(Me.btnGiu)
        Me.GroupBox1.Controls.Add(Me.btnElimina)
        Me.GroupBox1.Controls.Add(Me.btnNuovo)
        Me.GroupBox1.Controls.Add(Me.ListMappe)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.MinimumSize = New System.Drawing.Size(0, 100)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(345, 302)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mappe"
        '
        'cbMapType
        '
        Me.cbMapType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbMapType.AutoSize = True
        Me.cbMapType.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbMapType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMapType.Location = New System.Drawing.Point(244, 266)
        Me.cbMapType.Name = "cbMapType"
        Me.cbMapType.Size = New System.Drawing.Size(59, 17)
        Me.cbMapType.TabIndex = 10
        Me.cbMapType.Text = "Trend"
        Me.cbMapType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbMapType.UseVisualStyleBackColor = True
        '
        'cbDefault
        '
        Me.cbDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbDefault.AutoSize = True
        Me.cbDefault.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDefault.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDefault.Location = New System.Drawing.Point(161, 266)
        Me.cbDefault.Name = "cbDefault"
        Me.cbDefault.Size = New System.Drawing.Size(67, 17)
        Me.cbDefault.TabIndex = 9
        Me.cbDefault.Text = "Default"
        Me.cbDefault.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cbDefault.UseVisualStyleBackColor = True
        '
        'btnCaricaImmagine
        '
        Me.btnCaricaImmagine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCaricaImmagine.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCaricaImmagine.ForeColor = System.Drawing.Color.Black
        Me.btnCaricaImmagine.Location = New System.Drawing.Point(8, 264)
        Me.btnCaricaImmagine.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCaricaImmagine.Name = "btnCaricaImmagine"
        Me.btnCaricaImmagine.Size = New System.Drawing.Size(138, 21)
        Me.btnCaricaImmagine.TabIndex = 8
        Me.btnCaricaImmagine.Text = "Mappa"
        Me.btnCaricaImmagine.UseVisualStyleBackColor = True
        '
        'btnAssTelecamere
        '
        Me.btnAssTelecamere.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAssTelecamere.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAssTelecamere.ForeColor = System.Drawing.Color.Black
        Me.btnAssTelecamere.Location = New System.Drawing.Point(7, 262)
        Me.btnAssTelecamere.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAssTelecamere.Name = "btnAssTelecamere"
        Me.btnAssTelecamere.Size = New System.Drawing.Size(128, 21)
        Me.btnAssTelecamere.TabIndex = 6
        Me.btnAssTelecamere.Text = "Associa telecamere"
        Me.btnAssTelecamere.UseVisualStyleBackColor = True
        Me.btnAssTelecamere.Visible = False
        '
        'btnRinomina
        '
        Me.btnRinomina.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRinomina.ForeColor = System.Drawing.Color.Black
        Me.btnRinomina.Location = New System.Drawing.Point(205, 21)
        Me.btnRinomina.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRinomina.Name = "btnRinomina"
        Me.btnRinomina.Size = New System.Drawing.Size(76, 21)
        Me.btnRinomina.TabIndex = 5
        Me.btnRinomina.Text = "Rinomina"
        Me.btnRinomina.UseVisualStyleBackColor = True
        '
        'btnSu
        '
        Me.btnSu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSu.ForeColor = System.Drawing.Color.Black
        Me.btnSu.Location = New System.Drawing.Point(289, 48)
        Me.btnSu.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSu.Name = "btnSu"
        Me.btnSu.Size = New System.Drawing.Size(48, 21)
        Me.btnSu.TabIndex = 4
        Me.btnSu.Text = "Su"
        Me.btnSu.UseVisualStyleBackColor = True
        '
        'btnGiu
        '
        Me.btnGiu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGiu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGiu.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGiu.ForeColor = System.Drawing.Color.Black
        Me.btnGiu.Location = New System.Drawing.Point(289, 75)
        Me.btnGiu.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.Size = New System.Drawing.Size(48, 21)
        Me.btnGiu.TabIndex = 3
        Me.btnGiu.Text = "Giu"
        Me.btnGiu.UseVisualStyleBackColor = True
        '
        'btnElimina
        '
        Me.btnElimina.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnElimina.ForeColor = System.Drawing.Color.Black
        Me.btnElimina.Location = New System.Drawing.Point(109, 21)
        Me.btnElimina.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnElimina.Name = "btnElimina"
        Me.btnElimina.Size = New System.Drawing.Size(76, 21)
        Me.btnElimina.TabIndex = 2
        Me.btnElimina.Text = "Elimina"
        Me.btnElimina.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNuovo.ForeColor = System.Drawing.Color.Black
        Me.btnNuovo.Location = New System.Drawing.Point(8, 20)
        Me.btnNuovo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(76, 21)
        Me.btnNuovo.TabIndex = 1
        Me.btnNuovo.Text = "Nuovo"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'ListMappe
        '
        Me.ListMappe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListMappe.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListMappe.FormattingEnabled = True
        Me.ListMappe.Location = New System.Drawing.Point(8, 48)
        Me.ListMappe.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ListMappe.Name = "ListMappe"
        Me.ListMappe.Size = New System.Drawing.Size(273, 212)
        Me.ListMappe.TabIndex = 0
        Me.ListMappe.TabStop = False
        Me.ListMappe.UseTabStops = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Griglia)
        Me.GroupBox2.Controls.Add(Me.cmbAmbienti)
        Me.GroupBox2.Controls.Add(Me.ListView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(345, 302)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Controlli (DBE.net)"
        '
        'Griglia
        '
        Me.Griglia.AllowDragDrop = True
        Me.Griglia.AllowDragFill = True
        Me.Griglia.AllowDrop = True
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.BackColor = System.Drawing.Color.Gray
        Me.Griglia.ClipboardOptions = CType(0, FarPoint.Win.Spread.ClipboardOptions)
        Me.Griglia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Griglia.HorizontalScrollBarPolicy = CType(2, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.Griglia.Location = New System.Drawing.Point(3, 41)
        Me.Griglia.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.SelectionBlockOptions = CType(2, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.Griglia.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Griglia_Sheet1})
        Me.Griglia.Size = New System.Drawing.Size(337, 258)
        Me.Griglia.TabIndex = 5
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.Griglia.TextTipAppearance = TipAppearance1
        Me.Griglia.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        '
        'Griglia_Sheet1
        '
        Me.Griglia_Sheet1.ColumnHeader.Visible = False
        Me.Griglia_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.Griglia_Sheet1.Models = CType(resources.GetObject("Griglia_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.Griglia_Sheet1.OperationMode = CType(2, FarPoint.Win.Spread.OperationMode)
        Me.Griglia_Sheet1.RowHeader.Visible = False
        Me.Griglia_Sheet1.SheetName = "Sheet1"
        Me.Griglia_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        '
        'cmbAmbienti
        '
        Me.cmbAmbienti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAmbienti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAmbienti.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAmbienti.FormattingEnabled = True
        Me.cmbAmbienti.Location = New System.Drawing.Point(5, 16)
        Me.cmbAmbienti.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbAmbienti.Name = "cmbAmbienti"
        Me.cmbAmbienti.Size = New System.Drawing.Size(335, 21)
        Me.cmbAmbienti.TabIndex = 4
        '
        'grpMappa
        '
        Me.grpMappa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMappa.Controls.Add(Me.pnlMappa)
        Me.grpMappa.ForeColor = System.Drawing.Color.Black
        Me.grpMappa.Location = New System.Drawing.Point(0, 0)
        Me.grpMappa.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grpMappa.Name = "grpMappa"
        Me.grpMappa.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.grpMappa.Size = New System.Drawing.Size(615, 600)
        Me.grpMappa.TabIndex = 5
        Me.grpMappa.TabStop = False
        Me.grpMappa.Text = "Mappa..."
        '
        'pnlMappa
        '
        Me.pnlMappa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMappa.AutoScroll = True
        Me.pnlMappa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMappa.Controls.Add(Me.PictureBox1)
        Me.pnlMappa.ForeColor = System.Drawing.Color.Black
        Me.pnlMappa.Location = New System.Drawing.Point(4, 16)
        Me.pnlMappa.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlMappa.Name = "pnlMappa"
        Me.pnlMappa.Size = New System.Drawing.Size(606, 581)
        Me.pnlMappa.TabIndex = 9
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(4, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(587, 350)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ListMenu
        '
        Me.ListMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListaToolStripMenuItem, Me.DettagliToolStripMenuItem, Me.IconeGrandiToolStripMenuItem, Me.IconePiccoleToolStripMenuItem, Me.AffiancaToolStripMenuItem})
        Me.ListMenu.Name = "ListMenu"
        Me.ListMenu.Size = New System.Drawing.Size(137, 114)
        '
        'ListaToolStripMenuItem
        '
        Me.ListaToolStripMenuItem.Name = "ListaToolStripMenuItem"
        Me.ListaToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ListaToolStripMenuItem.Text = "Elenco"
        '
        'DettagliToolStripMenuItem
        '
        Me.DettagliToolStripMenuItem.Name = "DettagliToolStripMenuItem"
        Me.DettagliToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.DettagliToolStripMenuItem.Text = "Dettagli"
        '
        'IconeGrandiToolStripMenuItem
        '
        Me.IconeGrandiToolStripMenuItem.Name = "IconeGrandiToolStripMenuItem"
        Me.IconeGrandiToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.IconeGrandiToolStripMenuItem.Text = "Icone grandi"
        '
        'IconePiccoleToolStripMenuItem
        '
        Me.IconePiccoleToolStripMenuItem.Name = "IconePiccoleToolStripMenuItem"
        Me.IconePiccoleToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.IconePiccoleToolStripMenuItem.Text = "Icone piccole"
        '
        'AffiancaToolStripMenuItem
        '
        Me.AffiancaToolStripMenuItem.Name = "AffiancaToolStripMenuItem"
        Me.AffiancaToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.AffiancaToolStripMenuItem.Text = "Affianca"
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Location = New System.Drawing.Point(829, 658)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(136, 21)
        Me.TextBox2.TabIndex = 10
        '
        'TextBox3
        '
        Me.TextBox3.AllowDrop = True
        Me.TextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Enabled = False
        Me.TextBox3.Location = New System.Drawing.Point(5, 658)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(960, 21)
        Me.TextBox3.TabIndex = 11
        Me.TextBox3.Visible = False
        '
        'ToolStripButtonNuovo
        '
        Me.ToolStripButtonNuovo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNuovo.Enabled = False
        Me.ToolStripButtonNuovo.Image = CType(resources.GetObject("ToolStripButtonNuovo.Image"), System.Drawing.Image)
        Me.ToolStripButtonNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNuovo.Name = "ToolStripButtonNuovo"
        Me.ToolStripButtonNuovo.Size = New System.Drawing.Size(23, 29)
        Me.ToolStripButtonNuovo.Text = "&New"
        Me.ToolStripButtonNuovo.Visible = False
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 29)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'ToolStripButtonImmagineSfondo
        '
        Me.ToolStripButtonImmagineSfondo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonImmagineSfondo.Image = CType(resources.GetObject("ToolStripButtonImmagineSfondo.Image"), System.Drawing.Image)
        Me.ToolStripButtonImmagineSfondo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonImmagineSfondo.Name = "ToolStripButtonImmagineSfondo"
        Me.ToolStripButtonImmagineSfondo.Size = New System.Drawing.Size(23, 29)
        Me.ToolStripButtonImmagineSfondo.Text = "ToolStripButton1"
        Me.ToolStripButtonImmagineSfondo.Visible = False
        '
        'ToolStripButtonTelecamere
        '
        Me.ToolStripButtonTelecamere.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonTelecamere.Image = CType(resources.GetObject("ToolStripButtonTelecamere.Image"), System.Drawing.Image)
        Me.ToolStripButtonTelecamere.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonTelecamere.Name = "ToolStripButtonTelecamere"
        Me.ToolStripButtonTelecamere.Size = New System.Drawing.Size(23, 29)
        Me.ToolStripButtonTelecamere.Text = "ToolStripButton5"
        Me.ToolStripButtonTelecamere.ToolTipText = "Telecamere"
        Me.ToolStripButtonTelecamere.Visible = False
        '
        'ToolStripButtonParametri
        '
        Me.ToolStripButtonParametri.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonParametri.Image = CType(resources.GetObject("ToolStripButtonParametri.Image"), System.Drawing.Image)
        Me.ToolStripButtonParametri.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonParametri.Name = "ToolStripButtonParametri"
        Me.ToolStripButtonParametri.Size = New System.Drawing.Size(23, 29)
        Me.ToolStripButtonParametri.Text = "ToolStripButton6"
        Me.ToolStripButtonParametri.ToolTipText = "Parametri"
        Me.ToolStripButtonParametri.Visible = False
        '
        'ToolStripButtonDimensioniMappa
        '
        Me.ToolStripButtonDimensioniMappa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDimensioniMappa.Image = CType(resources.GetObject("ToolStripButtonDimensioniMappa.Image"), System.Drawing.Image)
        Me.ToolStripButtonDimensioniMappa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDimensioniMappa.Name = "ToolStripButtonDimensioniMappa"
        Me.ToolStripButtonDimensioniMappa.Size = New System.Drawing.Size(23, 29)
        Me.ToolStripButtonDimensioniMappa.Text = "ToolStripButton3"
        Me.ToolStripButtonDimensioniMappa.ToolTipText = "Dimensioni mappa"
        Me.ToolStripButtonDimensioniMappa.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.ToolStripButtonNuovo, Me.ToolStripButtonImmagineSfondo, Me.ToolStripButtonTelecamere, Me.ToolStripButtonParametri, Me.ToolStripButtonDimensioniMappa, Me.ToolStripButtonEsci})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.MinimumSize = New System.Drawing.Size(0, 32)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(971, 32)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButtonEsci
        '
        Me.ToolStripButtonEsci.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonEsci.Image = CType(resources.GetObject("ToolStripButtonEsci.Image"), System.Drawing.Image)
        Me.ToolStripButtonEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonEsci.Name = "ToolStripButtonEsci"
        Me.ToolStripButtonEsci.Size = New System.Drawing.Size(23, 29)
        Me.ToolStripButtonEsci.Text = "Chiudi"
        '
        'frmMapEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(971, 680)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMapEditor"
        Me.Text = "Map Editor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMappa.ResumeLayout(False)
        Me.pnlMappa.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListMenu.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
