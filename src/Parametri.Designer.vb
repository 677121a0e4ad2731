Partial Class Parametri
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPageProgetto = New System.Windows.Forms.TabPage()
        Me.btTabProgect = New System.Windows.Forms.Button()
        Me.txtProjectName = New System.Windows.Forms.TextBox()
        Me.labProjectName = New System.Windows.Forms.Label()
        Me.tabGestioneCarichi = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbCaricoTag = New ZenleLin.ComboTag()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCaricoLimite = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.tabSkin = New System.Windows.Forms.TabPage()
        Me.grpLogoGaltero = New System.Windows.Forms.GroupBox()
        Me.labHelperLogoII = New System.Windows.Forms.Label()
        Me.labLogoII = New System.Windows.Forms.Label()
        Me.imgLogoII = New System.Windows.Forms.PictureBox()
        Me.btCaricaLogoII = New System.Windows.Forms.Button()
        Me.btnSalvaInterfaccia = New System.Windows.Forms.Button()
        Me.lvThumb = New System.Windows.Forms.ListView()
        Me.ilThumbs = New System.Windows.Forms.ImageList(Me.components)
        Me.pbPreviewSkin = New System.Windows.Forms.PictureBox()
        Me.cmbSkin = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtStreamingPath = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CBVideo = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.labWarningDriverAudio = New System.Windows.Forms.Label()
        Me.txtMp3Path = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CBAudio = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnSalvaLingua = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbLingua = New System.Windows.Forms.ComboBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.btMappeColorChooser = New System.Windows.Forms.Button()
        Me.txtMappeColor = New System.Windows.Forms.TextBox()
        Me.lblMappeColor = New System.Windows.Forms.Label()
        Me.grpLogoMappe = New System.Windows.Forms.GroupBox()
        Me.lblMappeTestoForLogoHelp = New System.Windows.Forms.Label()
        Me.txtMappeLogoScrittaFor = New System.Windows.Forms.TextBox()
        Me.lblMappeLogoPreview = New System.Windows.Forms.Label()
        Me.lblMappeTestoForLogo = New System.Windows.Forms.Label()
        Me.lblMappeLogoHelp = New System.Windows.Forms.Label()
        Me.imgMapLogo = New System.Windows.Forms.PictureBox()
        Me.cmbMappeLogoType = New System.Windows.Forms.ComboBox()
        Me.btMappeLogoFileOpen = New System.Windows.Forms.Button()
        Me.lblMappeLogo = New System.Windows.Forms.Label()
        Me.txtMappeMeteoID = New System.Windows.Forms.TextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lblMappeDimensioneIcone = New System.Windows.Forms.Label()
        Me.lblMappeMeteoID = New System.Windows.Forms.Label()
        Me.cmbMappeDimIcone = New System.Windows.Forms.ComboBox()
        Me.TabTemplate = New System.Windows.Forms.TabPage()
        Me.gbTemplateImpExp = New System.Windows.Forms.GroupBox()
        Me.btnTemplateImport = New System.Windows.Forms.Button()
        Me.btnTemplateExport = New System.Windows.Forms.Button()
        Me.lblTemplateTipo = New System.Windows.Forms.Label()
        Me.cmbTemplateTipo = New System.Windows.Forms.ComboBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.labStatoMaster = New System.Windows.Forms.Label()
        Me.txtDLHistoricKeepData = New System.Windows.Forms.TextBox()
        Me.lblDLHistoricKeepData = New System.Windows.Forms.Label()
        Me.gbDLRemoteModeParameters = New System.Windows.Forms.GroupBox()
        Me.txtDLAlarmSendinterval = New System.Windows.Forms.TextBox()
        Me.lblDLAlarmSendinterval = New System.Windows.Forms.Label()
        Me.txtDLEventSendInterval = New System.Windows.Forms.TextBox()
        Me.lblDLEventSendInterval = New System.Windows.Forms.Label()
        Me.txtDLMasterAddress = New System.Windows.Forms.TextBox()
        Me.lblDLMasterAddress = New System.Windows.Forms.Label()
        Me.lblDLCollectorMode = New System.Windows.Forms.Label()
        Me.chkDLModoRemoto = New System.Windows.Forms.CheckBox()
        Me.lblDLModoRemoto = New System.Windows.Forms.Label()
        Me.btnDLSsave = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboTag1 = New ZenleLin.ComboTag()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialogMappeLogo = New System.Windows.Forms.OpenFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.cbEnableMultiLanguag = New System.Windows.Forms.CheckBox()
        Me.TabControl.SuspendLayout()
        Me.TabPageProgetto.SuspendLayout()
        Me.tabGestioneCarichi.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabSkin.SuspendLayout()
        Me.grpLogoGaltero.SuspendLayout()
        CType(Me.imgLogoII, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbPreviewSkin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.grpLogoMappe.SuspendLayout()
        CType(Me.imgMapLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTemplate.SuspendLayout()
        Me.gbTemplateImpExp.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.gbDLRemoteModeParameters.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPageProgetto)
        Me.TabControl.Controls.Add(Me.tabGestioneCarichi)
        Me.TabControl.Controls.Add(Me.tabSkin)
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage5)
        Me.TabControl.Controls.Add(Me.TabPage6)
        Me.TabControl.Controls.Add(Me.TabTemplate)
        Me.TabControl.Controls.Add(Me.TabPage7)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.ItemSize = New System.Drawing.Size(106, 32)
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(852, 432)
        Me.TabControl.TabIndex = 9
        '
        'TabPageProgetto
        '
        Me.TabPageProgetto.Controls.Add(Me.btTabProgect)
        Me.TabPageProgetto.Controls.Add(Me.txtProjectName)
        Me.TabPageProgetto.Controls.Add(Me.labProjectName)
        Me.TabPageProgetto.Location = New System.Drawing.Point(4, 36)
        Me.TabPageProgetto.Name = "TabPageProgetto"
        Me.TabPageProgetto.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageProgetto.Size = New System.Drawing.Size(844, 392)
        Me.TabPageProgetto.TabIndex = 5
        Me.TabPageProgetto.Text = "Project info"
        Me.TabPageProgetto.UseVisualStyleBackColor = True
        '
        'btTabProgect
        '
        Me.btTabProgect.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btTabProgect.ForeColor = System.Drawing.Color.Black
        Me.btTabProgect.Location = New System.Drawing.Point(719, 345)
        Me.btTabProgect.Name = "btTabProgect"
        Me.btTabProgect.Size = New System.Drawing.Size(107, 39)
        Me.btTabProgect.TabIndex = 6
        Me.btTabProgect.Text = "OK"
        Me.btTabProgect.UseVisualStyleBackColor = True
        '
        'txtProjectName
        '
        Me.txtProjectName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjectName.Location = New System.Drawing.Point(18, 33)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(356, 21)
        Me.txtProjectName.TabIndex = 1
        '
        'labProjectName
        '
        Me.labProjectName.AutoSize = True
        Me.labProjectName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labProjectName.Location = New System.Drawing.Point(15, 13)
        Me.labProjectName.Name = "labProjectName"
        Me.labProjectName.Size = New System.Drawing.Size(94, 13)
        Me.labProjectName.TabIndex = 0
        Me.labProjectName.Text = "Project name"
        '
        'tabGestioneCarichi
        '
        Me.tabGestioneCarichi.BackColor = System.Drawing.Color.LightGray
        Me.tabGestioneCarichi.Controls.Add(Me.GroupBox1)
        Me.tabGestioneCarichi.Controls.Add(Me.btnSave)
        Me.tabGestioneCarichi.Location = New System.Drawing.Point(4, 36)
        Me.tabGestioneCarichi.Name = "tabGestioneCarichi"
        Me.tabGestioneCarichi.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGestioneCarichi.Size = New System.Drawing.Size(844, 392)
        Me.tabGestioneCarichi.TabIndex = 0
        Me.tabGestioneCarichi.Text = "Gestione Carichi"
        Me.tabGestioneCarichi.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbCaricoTag)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtCaricoLimite)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(834, 106)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Gestione Carichi"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(107, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Punto"
        '
        'cmbCaricoTag
        '
        Me.cmbCaricoTag.FormattingEnabled = True
        Me.cmbCaricoTag.Location = New System.Drawing.Point(12, 33)
        Me.cmbCaricoTag.Name = "cmbCaricoTag"
        Me.cmbCaricoTag.Size = New System.Drawing.Size(483, 21)
        Me.cmbCaricoTag.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(587, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Limite carico"
        '
        'txtCaricoLimite
        '
        Me.txtCaricoLimite.Location = New System.Drawing.Point(547, 34)
        Me.txtCaricoLimite.Name = "txtCaricoLimite"
        Me.txtCaricoLimite.Size = New System.Drawing.Size(170, 21)
        Me.txtCaricoLimite.TabIndex = 3
        Me.txtCaricoLimite.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Location = New System.Drawing.Point(717, 345)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(107, 39)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "OK"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'tabSkin
        '
        Me.tabSkin.BackColor = System.Drawing.Color.LightGray
        Me.tabSkin.Controls.Add(Me.grpLogoGaltero)
        Me.tabSkin.Controls.Add(Me.btnSalvaInterfaccia)
        Me.tabSkin.Controls.Add(Me.lvThumb)
        Me.tabSkin.Controls.Add(Me.pbPreviewSkin)
        Me.tabSkin.Controls.Add(Me.cmbSkin)
        Me.tabSkin.Controls.Add(Me.Label3)
        Me.tabSkin.Controls.Add(Me.Label4)
        Me.tabSkin.Location = New System.Drawing.Point(4, 36)
        Me.tabSkin.Name = "tabSkin"
        Me.tabSkin.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSkin.Size = New System.Drawing.Size(844, 392)
        Me.tabSkin.TabIndex = 1
        Me.tabSkin.Text = "Stili Grafici"
        Me.tabSkin.UseVisualStyleBackColor = True
        '
        'grpLogoGaltero
        '
        Me.grpLogoGaltero.Controls.Add(Me.labHelperLogoII)
        Me.grpLogoGaltero.Controls.Add(Me.labLogoII)
        Me.grpLogoGaltero.Controls.Add(Me.imgLogoII)
        Me.grpLogoGaltero.Controls.Add(Me.btCaricaLogoII)
        Me.grpLogoGaltero.Location = New System.Drawing.Point(274, 7)
        Me.grpLogoGaltero.Name = "grpLogoGaltero"
        Me.grpLogoGaltero.Size = New System.Drawing.Size(562, 78)
        Me.grpLogoGaltero.TabIndex = 8
        Me.grpLogoGaltero.TabStop = False
        Me.grpLogoGaltero.Text = "Logo"
        '
        'labHelperLogoII
        '
        Me.labHelperLogoII.AutoSize = True
        Me.labHelperLogoII.Location = New System.Drawing.Point(276, 43)
        Me.labHelperLogoII.Name = "labHelperLogoII"
        Me.labHelperLogoII.Size = New System.Drawing.Size(247, 13)
        Me.labHelperLogoII.TabIndex = 27
        Me.labHelperLogoII.Text = "Se non specificato sarà visibile logo GALTERO"
        '
        'labLogoII
        '
        Me.labLogoII.AutoSize = True
        Me.labLogoII.Location = New System.Drawing.Point(276, 19)
        Me.labLogoII.Name = "labLogoII"
        Me.labLogoII.Size = New System.Drawing.Size(199, 13)
        Me.labLogoII.TabIndex = 26
        Me.labLogoII.Text = "PNG Images - Max 120 x 40 pixel"
        '
        'imgLogoII
        '
        Me.imgLogoII.BackColor = System.Drawing.Color.SlateGray
        Me.imgLogoII.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgLogoII.Location = New System.Drawing.Point(128, 16)
        Me.imgLogoII.Name = "imgLogoII"
        Me.imgLogoII.Size = New System.Drawing.Size(142, 54)
        Me.imgLogoII.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgLogoII.TabIndex = 25
        Me.imgLogoII.TabStop = False
        '
        'btCaricaLogoII
        '
        Me.btCaricaLogoII.Location = New System.Drawing.Point(19, 22)
        Me.btCaricaLogoII.Name = "btCaricaLogoII"
        Me.btCaricaLogoII.Size = New System.Drawing.Size(103, 41)
        Me.btCaricaLogoII.TabIndex = 24
        Me.btCaricaLogoII.Text = "Carica logo..."
        Me.btCaricaLogoII.UseVisualStyleBackColor = True
        '
        'btnSalvaInterfaccia
        '
        Me.btnSalvaInterfaccia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaInterfaccia.ForeColor = System.Drawing.Color.Black
        Me.btnSalvaInterfaccia.Location = New System.Drawing.Point(716, 347)
        Me.btnSalvaInterfaccia.Name = "btnSalvaInterfaccia"
        Me.btnSalvaInterfaccia.Size = New System.Drawing.Size(110, 37)
        Me.btnSalvaInterfaccia.TabIndex = 6
        Me.btnSalvaInterfaccia.Text = "OK"
        Me.btnSalvaInterfaccia.UseVisualStyleBackColor = True
        '
        'lvThumb
        '
        Me.lvThumb.LargeImageList = Me.ilThumbs
        Me.lvThumb.Location = New System.Drawing.Point(10, 50)
        Me.lvThumb.MultiSelect = False
        Me.lvThumb.Name = "lvThumb"
        Me.lvThumb.Size = New System.Drawing.Size(257, 320)
        Me.lvThumb.SmallImageList = Me.ilThumbs
        Me.lvThumb.TabIndex = 3
        Me.lvThumb.UseCompatibleStateImageBehavior = False
        '
        'ilThumbs
        '
        Me.ilThumbs.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilThumbs.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilThumbs.TransparentColor = System.Drawing.Color.Transparent
        '
        'pbPreviewSkin
        '
        Me.pbPreviewSkin.Location = New System.Drawing.Point(275, 91)
        Me.pbPreviewSkin.Name = "pbPreviewSkin"
        Me.pbPreviewSkin.Size = New System.Drawing.Size(561, 279)
        Me.pbPreviewSkin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbPreviewSkin.TabIndex = 2
        Me.pbPreviewSkin.TabStop = False
        '
        'cmbSkin
        '
        Me.cmbSkin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSkin.FormattingEnabled = True
        Me.cmbSkin.Location = New System.Drawing.Point(100, 23)
        Me.cmbSkin.Name = "cmbSkin"
        Me.cmbSkin.Size = New System.Drawing.Size(167, 21)
        Me.cmbSkin.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Disponibili:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(80, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Esempi di schermate"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.Controls.Add(Me.ButtonOK)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 36)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(844, 392)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Multimedia"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOK.ForeColor = System.Drawing.Color.Black
        Me.ButtonOK.Location = New System.Drawing.Point(726, 346)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(110, 38)
        Me.ButtonOK.TabIndex = 7
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.txtStreamingPath)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.CBVideo)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(4, 102)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(834, 111)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Video"
        Me.GroupBox3.Visible = False
        '
        'txtStreamingPath
        '
        Me.txtStreamingPath.Location = New System.Drawing.Point(174, 65)
        Me.txtStreamingPath.Name = "txtStreamingPath"
        Me.txtStreamingPath.ReadOnly = True
        Me.txtStreamingPath.Size = New System.Drawing.Size(186, 21)
        Me.txtStreamingPath.TabIndex = 4
        Me.txtStreamingPath.Text = "C:\media\video"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(117, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Cartella predefinita"
        '
        'CBVideo
        '
        Me.CBVideo.AutoSize = True
        Me.CBVideo.Location = New System.Drawing.Point(28, 32)
        Me.CBVideo.Name = "CBVideo"
        Me.CBVideo.Size = New System.Drawing.Size(117, 17)
        Me.CBVideo.TabIndex = 1
        Me.CBVideo.Text = "Abilita file video"
        Me.CBVideo.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.labWarningDriverAudio)
        Me.GroupBox2.Controls.Add(Me.txtMp3Path)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CBAudio)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(834, 106)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Audio"
        '
        'labWarningDriverAudio
        '
        Me.labWarningDriverAudio.AutoSize = True
        Me.labWarningDriverAudio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWarningDriverAudio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labWarningDriverAudio.Location = New System.Drawing.Point(165, 34)
        Me.labWarningDriverAudio.Name = "labWarningDriverAudio"
        Me.labWarningDriverAudio.Size = New System.Drawing.Size(140, 13)
        Me.labWarningDriverAudio.TabIndex = 3
        Me.labWarningDriverAudio.Text = "drviver non istallato"
        '
        'txtMp3Path
        '
        Me.txtMp3Path.Location = New System.Drawing.Point(167, 65)
        Me.txtMp3Path.Name = "txtMp3Path"
        Me.txtMp3Path.Size = New System.Drawing.Size(605, 21)
        Me.txtMp3Path.TabIndex = 2
        Me.txtMp3Path.Text = "C:\media\mp3"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Cartella predefinita"
        '
        'CBAudio
        '
        Me.CBAudio.AutoSize = True
        Me.CBAudio.Location = New System.Drawing.Point(28, 34)
        Me.CBAudio.Name = "CBAudio"
        Me.CBAudio.Size = New System.Drawing.Size(117, 17)
        Me.CBAudio.TabIndex = 0
        Me.CBAudio.Text = "Abilita file audio"
        Me.CBAudio.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.LightGray
        Me.TabPage5.Controls.Add(Me.btnSalvaLingua)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Location = New System.Drawing.Point(4, 36)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(844, 392)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Lingua"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnSalvaLingua
        '
        Me.btnSalvaLingua.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalvaLingua.ForeColor = System.Drawing.Color.Black
        Me.btnSalvaLingua.Location = New System.Drawing.Point(722, 344)
        Me.btnSalvaLingua.Name = "btnSalvaLingua"
        Me.btnSalvaLingua.Size = New System.Drawing.Size(114, 40)
        Me.btnSalvaLingua.TabIndex = 6
        Me.btnSalvaLingua.Text = "OK"
        Me.btnSalvaLingua.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cbEnableMultiLanguag)
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.cmbLingua)
        Me.GroupBox7.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(834, 106)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Lingua"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(115, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Selezionare Lingua"
        '
        'cmbLingua
        '
        Me.cmbLingua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLingua.FormattingEnabled = True
        Me.cmbLingua.Location = New System.Drawing.Point(196, 30)
        Me.cmbLingua.Name = "cmbLingua"
        Me.cmbLingua.Size = New System.Drawing.Size(282, 21)
        Me.cmbLingua.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.AccessibleName = "TabPage6"
        Me.TabPage6.BackColor = System.Drawing.Color.LightGray
        Me.TabPage6.Controls.Add(Me.btMappeColorChooser)
        Me.TabPage6.Controls.Add(Me.txtMappeColor)
        Me.TabPage6.Controls.Add(Me.lblMappeColor)
        Me.TabPage6.Controls.Add(Me.grpLogoMappe)
        Me.TabPage6.Controls.Add(Me.txtMappeMeteoID)
        Me.TabPage6.Controls.Add(Me.Button5)
        Me.TabPage6.Controls.Add(Me.lblMappeDimensioneIcone)
        Me.TabPage6.Controls.Add(Me.lblMappeMeteoID)
        Me.TabPage6.Controls.Add(Me.cmbMappeDimIcone)
        Me.TabPage6.Location = New System.Drawing.Point(4, 36)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(844, 392)
        Me.TabPage6.TabIndex = 4
        Me.TabPage6.Text = "Mappe"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'btMappeColorChooser
        '
        Me.btMappeColorChooser.Location = New System.Drawing.Point(258, 68)
        Me.btMappeColorChooser.Name = "btMappeColorChooser"
        Me.btMappeColorChooser.Size = New System.Drawing.Size(32, 23)
        Me.btMappeColorChooser.TabIndex = 20
        Me.btMappeColorChooser.Text = "..."
        Me.btMappeColorChooser.UseVisualStyleBackColor = True
        '
        'txtMappeColor
        '
        Me.txtMappeColor.Location = New System.Drawing.Point(152, 70)
        Me.txtMappeColor.Name = "txtMappeColor"
        Me.txtMappeColor.Size = New System.Drawing.Size(100, 21)
        Me.txtMappeColor.TabIndex = 19
        '
        'lblMappeColor
        '
        Me.lblMappeColor.AutoSize = True
        Me.lblMappeColor.Location = New System.Drawing.Point(8, 73)
        Me.lblMappeColor.Name = "lblMappeColor"
        Me.lblMappeColor.Size = New System.Drawing.Size(87, 13)
        Me.lblMappeColor.TabIndex = 18
        Me.lblMappeColor.Text = "Colore sfondo"
        '
        'grpLogoMappe
        '
        Me.grpLogoMappe.Controls.Add(Me.lblMappeTestoForLogoHelp)
        Me.grpLogoMappe.Controls.Add(Me.txtMappeLogoScrittaFor)
        Me.grpLogoMappe.Controls.Add(Me.lblMappeLogoPreview)
        Me.grpLogoMappe.Controls.Add(Me.lblMappeTestoForLogo)
        Me.grpLogoMappe.Controls.Add(Me.lblMappeLogoHelp)
        Me.grpLogoMappe.Controls.Add(Me.imgMapLogo)
        Me.grpLogoMappe.Controls.Add(Me.cmbMappeLogoType)
        Me.grpLogoMappe.Controls.Add(Me.btMappeLogoFileOpen)
        Me.grpLogoMappe.Controls.Add(Me.lblMappeLogo)
        Me.grpLogoMappe.Location = New System.Drawing.Point(11, 108)
        Me.grpLogoMappe.Name = "grpLogoMappe"
        Me.grpLogoMappe.Size = New System.Drawing.Size(808, 115)
        Me.grpLogoMappe.TabIndex = 17
        Me.grpLogoMappe.TabStop = False
        Me.grpLogoMappe.Text = "Logo"
        '
        'lblMappeTestoForLogoHelp
        '
        Me.lblMappeTestoForLogoHelp.AutoSize = True
        Me.lblMappeTestoForLogoHelp.Location = New System.Drawing.Point(543, 61)
        Me.lblMappeTestoForLogoHelp.Name = "lblMappeTestoForLogoHelp"
        Me.lblMappeTestoForLogoHelp.Size = New System.Drawing.Size(214, 13)
        Me.lblMappeTestoForLogoHelp.TabIndex = 25
        Me.lblMappeTestoForLogoHelp.Text = "(solo se logo GALTERO con logo cliente)"
        '
        'txtMappeLogoScrittaFor
        '
        Me.txtMappeLogoScrittaFor.Location = New System.Drawing.Point(546, 37)
        Me.txtMappeLogoScrittaFor.Name = "txtMappeLogoScrittaFor"
        Me.txtMappeLogoScrittaFor.Size = New System.Drawing.Size(100, 21)
        Me.txtMappeLogoScrittaFor.TabIndex = 24
        '
        'lblMappeLogoPreview
        '
        Me.lblMappeLogoPreview.AutoSize = True
        Me.lblMappeLogoPreview.Location = New System.Drawing.Point(156, 20)
        Me.lblMappeLogoPreview.Name = "lblMappeLogoPreview"
        Me.lblMappeLogoPreview.Size = New System.Drawing.Size(66, 13)
        Me.lblMappeLogoPreview.TabIndex = 23
        Me.lblMappeLogoPreview.Text = "Anteprima"
        '
        'lblMappeTestoForLogo
        '
        Me.lblMappeTestoForLogo.AutoSize = True
        Me.lblMappeTestoForLogo.Location = New System.Drawing.Point(543, 20)
        Me.lblMappeTestoForLogo.Name = "lblMappeTestoForLogo"
        Me.lblMappeTestoForLogo.Size = New System.Drawing.Size(208, 13)
        Me.lblMappeTestoForLogo.TabIndex = 22
        Me.lblMappeTestoForLogo.Text = "Scritta tra logo GALTERO e logo cliente"
        '
        'lblMappeLogoHelp
        '
        Me.lblMappeLogoHelp.AutoSize = True
        Me.lblMappeLogoHelp.Location = New System.Drawing.Point(324, 61)
        Me.lblMappeLogoHelp.Name = "lblMappeLogoHelp"
        Me.lblMappeLogoHelp.Size = New System.Drawing.Size(209, 13)
        Me.lblMappeLogoHelp.TabIndex = 21
        Me.lblMappeLogoHelp.Text = "(PNG Images - Max 220 x 50 pixel)"
        '
        'imgMapLogo
        '
        Me.imgMapLogo.BackColor = System.Drawing.Color.DarkBlue
        Me.imgMapLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgMapLogo.Location = New System.Drawing.Point(159, 37)
        Me.imgMapLogo.Name = "imgMapLogo"
        Me.imgMapLogo.Size = New System.Drawing.Size(159, 65)
        Me.imgMapLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgMapLogo.TabIndex = 20
        Me.imgMapLogo.TabStop = False
        '
        'cmbMappeLogoType
        '
        Me.cmbMappeLogoType.FormattingEnabled = True
        Me.cmbMappeLogoType.Items.AddRange(New Object() {"GALTERO", "GALTERO + CLIENTE", "CLIENTE"})
        Me.cmbMappeLogoType.Location = New System.Drawing.Point(19, 37)
        Me.cmbMappeLogoType.Name = "cmbMappeLogoType"
        Me.cmbMappeLogoType.Size = New System.Drawing.Size(134, 21)
        Me.cmbMappeLogoType.TabIndex = 19
        '
        'btMappeLogoFileOpen
        '
        Me.btMappeLogoFileOpen.Location = New System.Drawing.Point(324, 37)
        Me.btMappeLogoFileOpen.Name = "btMappeLogoFileOpen"
        Me.btMappeLogoFileOpen.Size = New System.Drawing.Size(103, 25)
        Me.btMappeLogoFileOpen.TabIndex = 18
        Me.btMappeLogoFileOpen.Text = "Carica logo..."
        Me.btMappeLogoFileOpen.UseVisualStyleBackColor = True
        '
        'lblMappeLogo
        '
        Me.lblMappeLogo.AutoSize = True
        Me.lblMappeLogo.Location = New System.Drawing.Point(16, 20)
        Me.lblMappeLogo.Name = "lblMappeLogo"
        Me.lblMappeLogo.Size = New System.Drawing.Size(34, 13)
        Me.lblMappeLogo.TabIndex = 17
        Me.lblMappeLogo.Text = "Logo"
        '
        'txtMappeMeteoID
        '
        Me.txtMappeMeteoID.Location = New System.Drawing.Point(152, 40)
        Me.txtMappeMeteoID.Name = "txtMappeMeteoID"
        Me.txtMappeMeteoID.Size = New System.Drawing.Size(276, 21)
        Me.txtMappeMeteoID.TabIndex = 9
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(717, 344)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(119, 40)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "OK"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lblMappeDimensioneIcone
        '
        Me.lblMappeDimensioneIcone.AutoSize = True
        Me.lblMappeDimensioneIcone.Location = New System.Drawing.Point(8, 16)
        Me.lblMappeDimensioneIcone.Name = "lblMappeDimensioneIcone"
        Me.lblMappeDimensioneIcone.Size = New System.Drawing.Size(108, 13)
        Me.lblMappeDimensioneIcone.TabIndex = 8
        Me.lblMappeDimensioneIcone.Text = "Dimensione icone"
        '
        'lblMappeMeteoID
        '
        Me.lblMappeMeteoID.AutoSize = True
        Me.lblMappeMeteoID.Location = New System.Drawing.Point(7, 46)
        Me.lblMappeMeteoID.Name = "lblMappeMeteoID"
        Me.lblMappeMeteoID.Size = New System.Drawing.Size(59, 13)
        Me.lblMappeMeteoID.TabIndex = 3
        Me.lblMappeMeteoID.Text = "ID Meteo"
        '
        'cmbMappeDimIcone
        '
        Me.cmbMappeDimIcone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMappeDimIcone.FormattingEnabled = True
        Me.cmbMappeDimIcone.Items.AddRange(New Object() {"32", "48", "64"})
        Me.cmbMappeDimIcone.Location = New System.Drawing.Point(151, 12)
        Me.cmbMappeDimIcone.Name = "cmbMappeDimIcone"
        Me.cmbMappeDimIcone.Size = New System.Drawing.Size(133, 21)
        Me.cmbMappeDimIcone.TabIndex = 2
        '
        'TabTemplate
        '
        Me.TabTemplate.Controls.Add(Me.gbTemplateImpExp)
        Me.TabTemplate.Location = New System.Drawing.Point(4, 36)
        Me.TabTemplate.Name = "TabTemplate"
        Me.TabTemplate.Size = New System.Drawing.Size(844, 392)
        Me.TabTemplate.TabIndex = 7
        Me.TabTemplate.Text = "Template"
        Me.TabTemplate.UseVisualStyleBackColor = True
        '
        'gbTemplateImpExp
        '
        Me.gbTemplateImpExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbTemplateImpExp.BackColor = System.Drawing.Color.LightGray
        Me.gbTemplateImpExp.Controls.Add(Me.btnTemplateImport)
        Me.gbTemplateImpExp.Controls.Add(Me.btnTemplateExport)
        Me.gbTemplateImpExp.Controls.Add(Me.lblTemplateTipo)
        Me.gbTemplateImpExp.Controls.Add(Me.cmbTemplateTipo)
        Me.gbTemplateImpExp.Location = New System.Drawing.Point(3, 3)
        Me.gbTemplateImpExp.Name = "gbTemplateImpExp"
        Me.gbTemplateImpExp.Size = New System.Drawing.Size(834, 115)
        Me.gbTemplateImpExp.TabIndex = 3
        Me.gbTemplateImpExp.TabStop = False
        Me.gbTemplateImpExp.Text = "Import/Export"
        '
        'btnTemplateImport
        '
        Me.btnTemplateImport.Location = New System.Drawing.Point(302, 70)
        Me.btnTemplateImport.Name = "btnTemplateImport"
        Me.btnTemplateImport.Size = New System.Drawing.Size(103, 25)
        Me.btnTemplateImport.TabIndex = 20
        Me.btnTemplateImport.Text = "Importa"
        Me.btnTemplateImport.UseVisualStyleBackColor = True
        '
        'btnTemplateExport
        '
        Me.btnTemplateExport.Location = New System.Drawing.Point(196, 70)
        Me.btnTemplateExport.Name = "btnTemplateExport"
        Me.btnTemplateExport.Size = New System.Drawing.Size(103, 25)
        Me.btnTemplateExport.TabIndex = 19
        Me.btnTemplateExport.Text = "Esporta"
        Me.btnTemplateExport.UseVisualStyleBackColor = True
        '
        'lblTemplateTipo
        '
        Me.lblTemplateTipo.AutoSize = True
        Me.lblTemplateTipo.Location = New System.Drawing.Point(7, 33)
        Me.lblTemplateTipo.Name = "lblTemplateTipo"
        Me.lblTemplateTipo.Size = New System.Drawing.Size(88, 13)
        Me.lblTemplateTipo.TabIndex = 1
        Me.lblTemplateTipo.Text = "Tipo Template"
        '
        'cmbTemplateTipo
        '
        Me.cmbTemplateTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTemplateTipo.FormattingEnabled = True
        Me.cmbTemplateTipo.Location = New System.Drawing.Point(196, 30)
        Me.cmbTemplateTipo.Name = "cmbTemplateTipo"
        Me.cmbTemplateTipo.Size = New System.Drawing.Size(282, 21)
        Me.cmbTemplateTipo.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.labStatoMaster)
        Me.TabPage7.Controls.Add(Me.txtDLHistoricKeepData)
        Me.TabPage7.Controls.Add(Me.lblDLHistoricKeepData)
        Me.TabPage7.Controls.Add(Me.gbDLRemoteModeParameters)
        Me.TabPage7.Controls.Add(Me.lblDLCollectorMode)
        Me.TabPage7.Controls.Add(Me.chkDLModoRemoto)
        Me.TabPage7.Controls.Add(Me.lblDLModoRemoto)
        Me.TabPage7.Controls.Add(Me.btnDLSsave)
        Me.TabPage7.Location = New System.Drawing.Point(4, 36)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(844, 392)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "DataLogger"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'labStatoMaster
        '
        Me.labStatoMaster.AutoSize = True
        Me.labStatoMaster.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStatoMaster.Location = New System.Drawing.Point(184, 23)
        Me.labStatoMaster.Name = "labStatoMaster"
        Me.labStatoMaster.Size = New System.Drawing.Size(119, 13)
        Me.labStatoMaster.TabIndex = 41
        Me.labStatoMaster.Text = "Configurato o no "
        '
        'txtDLHistoricKeepData
        '
        Me.txtDLHistoricKeepData.Location = New System.Drawing.Point(187, 215)
        Me.txtDLHistoricKeepData.MaxLength = 8
        Me.txtDLHistoricKeepData.Name = "txtDLHistoricKeepData"
        Me.txtDLHistoricKeepData.Size = New System.Drawing.Size(57, 21)
        Me.txtDLHistoricKeepData.TabIndex = 40
        Me.txtDLHistoricKeepData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDLHistoricKeepData
        '
        Me.lblDLHistoricKeepData.AutoSize = True
        Me.lblDLHistoricKeepData.Location = New System.Drawing.Point(14, 221)
        Me.lblDLHistoricKeepData.Name = "lblDLHistoricKeepData"
        Me.lblDLHistoricKeepData.Size = New System.Drawing.Size(171, 13)
        Me.lblDLHistoricKeepData.TabIndex = 39
        Me.lblDLHistoricKeepData.Text = "Historic keep data for (days)"
        '
        'gbDLRemoteModeParameters
        '
        Me.gbDLRemoteModeParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbDLRemoteModeParameters.BackColor = System.Drawing.Color.Transparent
        Me.gbDLRemoteModeParameters.Controls.Add(Me.txtDLAlarmSendinterval)
        Me.gbDLRemoteModeParameters.Controls.Add(Me.lblDLAlarmSendinterval)
        Me.gbDLRemoteModeParameters.Controls.Add(Me.txtDLEventSendInterval)
        Me.gbDLRemoteModeParameters.Controls.Add(Me.lblDLEventSendInterval)
        Me.gbDLRemoteModeParameters.Controls.Add(Me.txtDLMasterAddress)
        Me.gbDLRemoteModeParameters.Controls.Add(Me.lblDLMasterAddress)
        Me.gbDLRemoteModeParameters.Location = New System.Drawing.Point(5, 79)
        Me.gbDLRemoteModeParameters.Name = "gbDLRemoteModeParameters"
        Me.gbDLRemoteModeParameters.Size = New System.Drawing.Size(834, 113)
        Me.gbDLRemoteModeParameters.TabIndex = 35
        Me.gbDLRemoteModeParameters.TabStop = False
        Me.gbDLRemoteModeParameters.Text = "Remote Mode Settings"
        '
        'txtDLAlarmSendinterval
        '
        Me.txtDLAlarmSendinterval.Location = New System.Drawing.Point(182, 80)
        Me.txtDLAlarmSendinterval.MaxLength = 6
        Me.txtDLAlarmSendinterval.Name = "txtDLAlarmSendinterval"
        Me.txtDLAlarmSendinterval.Size = New System.Drawing.Size(57, 21)
        Me.txtDLAlarmSendinterval.TabIndex = 40
        Me.txtDLAlarmSendinterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDLAlarmSendinterval
        '
        Me.lblDLAlarmSendinterval.AutoSize = True
        Me.lblDLAlarmSendinterval.Location = New System.Drawing.Point(9, 86)
        Me.lblDLAlarmSendinterval.Name = "lblDLAlarmSendinterval"
        Me.lblDLAlarmSendinterval.Size = New System.Drawing.Size(160, 13)
        Me.lblDLAlarmSendinterval.TabIndex = 39
        Me.lblDLAlarmSendinterval.Text = "Alarm Send Interval (sec.)"
        '
        'txtDLEventSendInterval
        '
        Me.txtDLEventSendInterval.Location = New System.Drawing.Point(182, 53)
        Me.txtDLEventSendInterval.MaxLength = 6
        Me.txtDLEventSendInterval.Name = "txtDLEventSendInterval"
        Me.txtDLEventSendInterval.Size = New System.Drawing.Size(57, 21)
        Me.txtDLEventSendInterval.TabIndex = 38
        Me.txtDLEventSendInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDLEventSendInterval
        '
        Me.lblDLEventSendInterval.AutoSize = True
        Me.lblDLEventSendInterval.Location = New System.Drawing.Point(9, 59)
        Me.lblDLEventSendInterval.Name = "lblDLEventSendInterval"
        Me.lblDLEventSendInterval.Size = New System.Drawing.Size(158, 13)
        Me.lblDLEventSendInterval.TabIndex = 37
        Me.lblDLEventSendInterval.Text = "Event Send Interval (sec.)"
        '
        'txtDLMasterAddress
        '
        Me.txtDLMasterAddress.Location = New System.Drawing.Point(182, 26)
        Me.txtDLMasterAddress.Name = "txtDLMasterAddress"
        Me.txtDLMasterAddress.Size = New System.Drawing.Size(406, 21)
        Me.txtDLMasterAddress.TabIndex = 36
        '
        'lblDLMasterAddress
        '
        Me.lblDLMasterAddress.AutoSize = True
        Me.lblDLMasterAddress.Location = New System.Drawing.Point(9, 32)
        Me.lblDLMasterAddress.Name = "lblDLMasterAddress"
        Me.lblDLMasterAddress.Size = New System.Drawing.Size(95, 13)
        Me.lblDLMasterAddress.TabIndex = 35
        Me.lblDLMasterAddress.Text = "Master Address"
        '
        'lblDLCollectorMode
        '
        Me.lblDLCollectorMode.AutoSize = True
        Me.lblDLCollectorMode.Location = New System.Drawing.Point(13, 23)
        Me.lblDLCollectorMode.Name = "lblDLCollectorMode"
        Me.lblDLCollectorMode.Size = New System.Drawing.Size(45, 13)
        Me.lblDLCollectorMode.TabIndex = 27
        Me.lblDLCollectorMode.Text = "Master"
        '
        'chkDLModoRemoto
        '
        Me.chkDLModoRemoto.AutoSize = True
        Me.chkDLModoRemoto.Location = New System.Drawing.Point(187, 48)
        Me.chkDLModoRemoto.Name = "chkDLModoRemoto"
        Me.chkDLModoRemoto.Size = New System.Drawing.Size(15, 14)
        Me.chkDLModoRemoto.TabIndex = 26
        Me.chkDLModoRemoto.UseVisualStyleBackColor = True
        '
        'lblDLModoRemoto
        '
        Me.lblDLModoRemoto.AutoSize = True
        Me.lblDLModoRemoto.Location = New System.Drawing.Point(13, 49)
        Me.lblDLModoRemoto.Name = "lblDLModoRemoto"
        Me.lblDLModoRemoto.Size = New System.Drawing.Size(87, 13)
        Me.lblDLModoRemoto.TabIndex = 25
        Me.lblDLModoRemoto.Text = "Remote mode"
        '
        'btnDLSsave
        '
        Me.btnDLSsave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDLSsave.ForeColor = System.Drawing.Color.Black
        Me.btnDLSsave.Location = New System.Drawing.Point(719, 346)
        Me.btnDLSsave.Name = "btnDLSsave"
        Me.btnDLSsave.Size = New System.Drawing.Size(119, 40)
        Me.btnDLSsave.TabIndex = 24
        Me.btnDLSsave.Text = "OK"
        Me.btnDLSsave.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(722, 406)
        Me.TabPage2.TabIndex = 0
        Me.TabPage2.Text = "Gestione Carichi"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.ComboTag1)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.TextBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 22)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(671, 75)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Gestione Carichi"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(92, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Punto"
        '
        'ComboTag1
        '
        Me.ComboTag1.FormattingEnabled = True
        Me.ComboTag1.Location = New System.Drawing.Point(10, 33)
        Me.ComboTag1.Name = "ComboTag1"
        Me.ComboTag1.Size = New System.Drawing.Size(415, 21)
        Me.ComboTag1.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(503, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 13)
        Me.Label8.TabIndex = 2
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(469, 34)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(146, 20)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(333, 375)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.ListView1)
        Me.TabPage3.Controls.Add(Me.PictureBox1)
        Me.TabPage3.Controls.Add(Me.ComboBox1)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(722, 406)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(64, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 13)
        Me.Label9.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(333, 376)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "OK"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ListView1
        '
        Me.ListView1.LargeImageList = Me.ilThumbs
        Me.ListView1.Location = New System.Drawing.Point(9, 79)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(221, 291)
        Me.ListView1.SmallImageList = Me.ilThumbs
        Me.ListView1.TabIndex = 3
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(236, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(481, 364)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(86, 23)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(144, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Button3)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(722, 406)
        Me.TabPage4.TabIndex = 2
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(324, 337)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "OK"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBox2)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.CheckBox1)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(34, 161)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(336, 111)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(149, 65)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(160, 20)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Text = "C:\media\video"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 13)
        Me.Label11.TabIndex = 3
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(24, 32)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox3)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.CheckBox2)
        Me.GroupBox6.Location = New System.Drawing.Point(34, 26)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(336, 106)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(143, 65)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(160, 20)
        Me.TextBox3.TabIndex = 2
        Me.TextBox3.Text = "C:\media\mp3"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 68)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 13)
        Me.Label12.TabIndex = 1
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(24, 34)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2.TabIndex = 0
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(750, 375)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(87, 23)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "OK"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.ComboBox2)
        Me.GroupBox8.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(834, 106)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Lingua"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Selezionare Lingua"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(196, 30)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(282, 21)
        Me.ComboBox2.TabIndex = 0
        '
        'OpenFileDialogMappeLogo
        '
        Me.OpenFileDialogMappeLogo.DefaultExt = "png"
        Me.OpenFileDialogMappeLogo.FileName = "OpenFileDialog1"
        Me.OpenFileDialogMappeLogo.Filter = "PNG files|*.png"
        Me.OpenFileDialogMappeLogo.FilterIndex = 0
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.ColorDialog1.FullOpen = True
        '
        'cbEnableMultiLanguag
        '
        Me.cbEnableMultiLanguag.AutoSize = True
        Me.cbEnableMultiLanguag.Location = New System.Drawing.Point(10, 73)
        Me.cbEnableMultiLanguag.Name = "cbEnableMultiLanguag"
        Me.cbEnableMultiLanguag.Size = New System.Drawing.Size(148, 17)
        Me.cbEnableMultiLanguag.TabIndex = 2
        Me.cbEnableMultiLanguag.Text = "...enable multi lang..."
        Me.cbEnableMultiLanguag.UseVisualStyleBackColor = True
        '
        'Parametri
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(852, 432)
        Me.Controls.Add(Me.TabControl)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Parametri"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametri"
        Me.TabControl.ResumeLayout(False)
        Me.TabPageProgetto.ResumeLayout(False)
        Me.TabPageProgetto.PerformLayout()
        Me.tabGestioneCarichi.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabSkin.ResumeLayout(False)
        Me.tabSkin.PerformLayout()
        Me.grpLogoGaltero.ResumeLayout(False)
        Me.grpLogoGaltero.PerformLayout()
        CType(Me.imgLogoII, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbPreviewSkin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.grpLogoMappe.ResumeLayout(False)
        Me.grpLogoMappe.PerformLayout()
        CType(Me.imgMapLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTemplate.ResumeLayout(False)
        Me.gbTemplateImpExp.ResumeLayout(False)
        Me.gbTemplateImpExp.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.gbDLRemoteModeParameters.ResumeLayout(False)
        Me.gbDLRemoteModeParameters.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
