Imports System.Data
Imports System.Data.OleDb

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Punti
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is created only in InitializeComponent, so it can be Nothing here.
            If disposing AndAlso components IsNot Nothing Then
                ' Only components placed in this container are disposed here:
                ' ImageListStandardButtons, which was created with Me.components. The controls are
                ' disposed by the base form through its Controls tree.
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
    ''' <summary>
    ''' Its Tag "ELIMINA" is the same as ToolBarButton4's, so code that branches on Tag alone cannot
    ''' tell the two delete buttons apart.
    ''' </summary>
    Friend WithEvents ToolBarButton41 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Shares Tag "NUOVO" with ToolBarButton1. Because ToolBarButton1 starts hidden, this
    ''' side-toolbar button is the only visible "NUOVO" action at start.
    ''' </summary>
    Friend WithEvents ToolBarButton42 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' HideSelection is False, so the chosen device stays highlighted while focus is in the grid.
    ''' With lines, plus/minus and root lines turned off, the tree looks like a flat list.
    ''' </summary>
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Punti))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnZWaveConfig = New System.Windows.Forms.Button
        Me.btnDelDevice = New System.Windows.Forms.Button
        Me.btnAddDevice = New System.Windows.Forms.Button
        Me.btnReadCfg = New System.Windows.Forms.Button
        Me.btnBlocchi = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton41 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton42 = New System.Windows.Forms.ToolBarButton
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Griglia = New FarPoint.Win.Spread.FpSpread
        Me.Griglia_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PanelForm = New System.Windows.Forms.Panel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.PanelForm.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnZWaveConfig)
        Me.GroupBox1.Controls.Add(Me.btnDelDevice)
        Me.GroupBox1.Controls.Add(Me.btnAddDevice)
        Me.GroupBox1.Controls.Add(Me.btnReadCfg)
        Me.GroupBox1.Controls.Add(Me.btnBlocchi)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.Griglia)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(685, 567)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Punti"
        '
        'btnZWaveConfig
        '
        Me.btnZWaveConfig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnZWaveConfig.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnZWaveConfig.Location = New System.Drawing.Point(339, 13)
        Me.btnZWaveConfig.Name = "btnZWaveConfig"
        Me.btnZWaveConfig.Size = New System.Drawing.Size(105, 25)
        Me.btnZWaveConfig.TabIndex = 8
        Me.btnZWaveConfig.Text = "Config"
        Me.btnZWaveConfig.UseVisualStyleBackColor = True
        Me.btnZWaveConfig.Visible = False
        '
        'btnDelDevice
        '
        Me.btnDelDevice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelDevice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelDevice.Location = New System.Drawing.Point(228, 13)
        Me.btnDelDevice.Name = "btnDelDevice"
        Me.btnDelDevice.Size = New System.Drawing.Size(105, 25)
        Me.btnDelDevice.TabIndex = 7
        Me.btnDelDevice.Text = "Del device"
        Me.btnDelDevice.UseVisualStyleBackColor = True
        Me.btnDelDevice.Visible = False
        '
        'btnAddDevice
        '
        Me.btnAddDevice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddDevice.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddDevice.Location = New System.Drawing.Point(117, 14)
        Me.btnAddDevice.Name = "btnAddDevice"
        Me.btnAddDevice.Size = New System.Drawing.Size(105, 25)
        Me.btnAddDevice.TabIndex = 6
        Me.btnAddDevice.Text = "Add device"
        Me.btnAddDevice.UseVisualStyleBackColor = True
        Me.btnAddDevice.Visible = False
        '
        'btnReadCfg
        '
        Me.btnReadCfg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReadCfg.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReadCfg.Location = New System.Drawing.Point(6, 14)
        Me.btnReadCfg.Name = "btnReadCfg"
        Me.btnReadCfg.Size = New System.Drawing.Size(105, 25)
        Me.btnReadCfg.TabIndex = 5
        Me.btnReadCfg.Text = "Leggi rete"
        Me.btnReadCfg.UseVisualStyleBackColor = True
        Me.btnReadCfg.Visible = False
        '
        'btnBlocchi
        '
        Me.btnBlocchi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBlocchi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBlocchi.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBlocchi.Location = New System.Drawing.Point(515, 12)
        Me.btnBlocchi.Name = "btnBlocchi"
        Me.btnBlocchi.Size = New System.Drawing.Size(137, 25)
        Me.btnBlocchi.TabIndex = 4
        Me.btnBlocchi.Text = "Blocchi Variabili"
        Me.btnBlocchi.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ToolBar2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(656, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(26, 547)
        Me.Panel1.TabIndex = 2
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton41, Me.ToolBarButton42})
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.ImageList = Me.ImageListStandardButtons
        Me.ToolBar2.Location = New System.Drawing.Point(2, 0)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(24, 547)
        Me.ToolBar2.TabIndex = 57
        '
        'ToolBarButton41
        '
        Me.ToolBarButton41.ImageIndex = 3
        Me.ToolBarButton41.Name = "ToolBarButton41"
        Me.ToolBarButton41.Tag = "ELIMINA"
        Me.ToolBarButton41.ToolTipText = "Elimina controllo selezionato"
        '
        'ToolBarButton42
        '
        Me.ToolBarButton42.ImageIndex = 0
        Me.ToolBarButton42.Name = "ToolBarButton42"
        Me.ToolBarButton42.Tag = "NUOVO"
        Me.ToolBarButton42.ToolTipText = "Inserimento rapido tags"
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
        'Griglia
        '
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.BackColor = System.Drawing.SystemColors.Control
        Me.Griglia.ButtonDrawMode = CType(4, FarPoint.Win.Spread.ButtonDrawModes)
        Me.Griglia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Griglia.Location = New System.Drawing.Point(5, 42)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Griglia_Sheet1})
        Me.Griglia.Size = New System.Drawing.Size(647, 522)
        Me.Griglia.TabIndex = 1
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
        Me.ToolBar.Size = New System.Drawing.Size(892, 26)
        Me.ToolBar.TabIndex = 52
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Enabled = False
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "NUOVO"
        Me.ToolBarButton1.Visible = False
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Tag = "SALVA"
        Me.ToolBarButton2.ToolTipText = "Salva dati"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Tag = "ANNULLA"
        Me.ToolBarButton3.ToolTipText = "Annulla modifiche"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Tag = "ELIMINA"
        Me.ToolBarButton4.ToolTipText = "Elimina tags"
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
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(3, 17)
        Me.TreeView1.MinimumSize = New System.Drawing.Size(100, 4)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowLines = False
        Me.TreeView1.ShowPlusMinus = False
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(193, 547)
        Me.TreeView1.TabIndex = 53
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TreeView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.MinimumSize = New System.Drawing.Size(50, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(199, 567)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Dispositivi Configurati"
        '
        'PanelForm
        '
        Me.PanelForm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelForm.Controls.Add(Me.SplitContainer1)
        Me.PanelForm.Location = New System.Drawing.Point(3, 29)
        Me.PanelForm.Name = "PanelForm"
        Me.PanelForm.Size = New System.Drawing.Size(885, 567)
        Me.PanelForm.TabIndex = 55
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(888, 567)
        Me.SplitContainer1.SplitterDistance = 199
        Me.SplitContainer1.TabIndex = 0
        '
        'Punti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(892, 600)
        Me.Controls.Add(Me.PanelForm)
        Me.Controls.Add(Me.ToolBar)
        Me.Name = "Punti"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Punti"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Griglia_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelForm.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Fills the right panel of SplitContainer1 and holds the grid, the device buttons and the
    ''' right-docked Panel1 with ToolBar2.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Anchored on all four sides, so it resizes with GroupBox1. It starts at y 42, just below the
    ''' button row.
    ''' </summary>
    Friend WithEvents Griglia As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' The sheet's models are loaded from the form's resource file, so column and cell setup lives
    ''' there, not in this file.
    ''' </summary>
    Friend WithEvents Griglia_Sheet1 As FarPoint.Win.Spread.SheetView
    ''' <summary>
    ''' The top toolbar's buttons carry their action as a Tag string (NUOVO, SALVA, ANNULLA,
    ''' ELIMINA, ESCI) rather than having separate handlers.
    ''' </summary>
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Starts both disabled and hidden.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A separator with no Tag and no image. Tag checks on it see Nothing.
    ''' </summary>
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Takes 24 of the 26 pixels of Panel1's width and is docked right, so its buttons stack
    ''' vertically.
    ''' </summary>
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Anchored top and right, so it stays at the grid's right edge when the form is resized.
    ''' Unlike the other four buttons in the row, it starts visible.
    ''' </summary>
    Friend WithEvents btnBlocchi As System.Windows.Forms.Button
    Friend WithEvents PanelForm As System.Windows.Forms.Panel
    ''' <summary>
    ''' SplitterDistance 199 matches GroupBox2's width. GroupBox2 and TreeView1 set minimum widths
    ''' of 50 and 100.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Buttons pick icons by index from this list (0 add, 1 disk, 2 undo, 3 cancel, 4 exit), so
    ''' reordering the images changes every toolbar icon.
    ''' </summary>
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList
    ''' <summary>
    ''' This and the next three device buttons start hidden.
    ''' </summary>
    Friend WithEvents btnReadCfg As System.Windows.Forms.Button
    Friend WithEvents btnDelDevice As System.Windows.Forms.Button
    Friend WithEvents btnAddDevice As System.Windows.Forms.Button
    Friend WithEvents btnZWaveConfig As System.Windows.Forms.Button

    Private ColorEnabled As Color = Color.White
    Private ColorDisabled As Color = Color.LightGray
    Private stile As New Stile
    Private dsScript As New DataSet
    Private loading As Boolean
    Private dsDev As New DataSet

    ''' <summary>
    ''' VB bounds are inclusive: (1) gives two elements and (7) gives eight. Each text array is the
    ''' same size as its _v value array, so index i of one pairs with index i of the other.
    ''' </summary>
    Private StringaComboDigitali(1) As String, StringaComboDigitaliWDB(1) As String, StringaComboAnalogici(7) As String, StringaComboDigitali_v(1) As Integer, StringaComboAnalogici_v(7) As Integer
    ''' <summary>
    ''' Three elements, indexes 0 to 2. Its value array is String, unlike the Integer _v arrays
    ''' above.
    ''' </summary>
    Private StringaComboAI(2) As String 'Gestione Standard
    Private StringaComboAI_v(2) As String
    Private DatiModificati As Boolean
    Private LastDeviceIndex As Integer

    ''' <summary>
    ''' An untyped ArrayList, so its items come back as Object.
    ''' </summary>
    Private TagToRemove As New ArrayList
    Private driverType As String

    ' Tipi di punto per driver: i nomi che Modificariga, ControllaCampi e SaveTags trattano
    Private BTTagTypes() As String = {"BTLUCI", "BTLUCID", "BTLUCIGR", "BTLUCIAMB", "BTAUTO", "BTAUTOGR", "BTAUTOAMB", "BTAMBIENTI", "BTSCENARI", "BTTERMZONA", "BTAMPLI", "BTSORGENTI", "BTALARM SENSORE", "BTPOWER PUNTI", "BTPOWER CORRENTE", "BTPOWER ENERGIA", "BTPOWER POTENZA", "BTPOWER TENSIONE"}
    Private KnxTagTypes() As String = {"KNXLUCE", "KNXDIMMER", "KNXAUTO", "KNXAUTO2M", "KNXAI_FLOAT", "KNXAO_FLOAT", "KNXBYTE_AI", "KNXBYTE_AO"}
    Private BTSorgentiDescrizione() As String = {"1", "2", "3", "4"}
    ''' <summary>
    ''' Each string here and in the next two arrays equals its own index: 10, 11 and 16 entries, "0"
    ''' to "9", "0" to "10" and "0" to "15".
    ''' </summary>
    Private BTSceltaConf() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
    Private BTSceltaConfEx() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"}
    Private BTSceltaConfVirtEx() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"}
    ''' <summary>
    ''' Declared with no size, so it is Nothing until something assigns it.
    ''' </summary>
    Private BTScelta255() As String
    Private NuvoTagTypes() As String = {"NUVOZONA"}
    ''' <summary>
    ''' Most driver lists below begin with the same "DI", "DO", "AI", "AO", so a type name such as
    ''' "DI" alone does not tell which driver a tag belongs to.
    ''' </summary>
    Private WDBTagTypes() As String = {"DI", "DO", "AI", "AO", "WDB DIMMER", "WDB AUTOMATISMO", "WDB GRUPPO"}
    Private ELTagTypes() As String = {"DI", "DO", "AI", "AO", "EL DIMMER", "EL AUTOMATISMO", "EL GRUPPO"} 'Nuova gestione Elipse
    Private THEBusTagTypes() As String = {"DI", "DO", "AI", "AO", "DIMMER", "AUTOMATISMO", "TERMOSTATO", "SCENARIO", "GRUPPO"} 'Gestione THEBus
    Private TACTagTypes() As String = {"DI", "DO", "AI", "AO"}
    Private AurelTagTypes() As String = {"DI", "DO", "AI", "AO"}
    Private BacnetTagTypes() As String = {"DI", "DO", "AI", "AO"} 'Gestione BACnet
    ''' <summary>
    ''' "TAG SERVIZIO" appears in no other list.
    ''' </summary>
    Private ZWaveTagTypes() As String = {"DI", "DO", "AI", "AO", "TAG SERVIZIO"} 'Gestione ZWave
    Private OWLTagTypes() As String = {"DI", "DO", "AI", "AO"} 'Gestione OWL
    Private EnOceanTagTypes() As String = {"DI", "DO", "AI", "AO", "AUTO"} 'Gestione EnOcean
    Private IPerAlarmTagTypes() As String = {"AREA", "ZONA"} 'Gestione IPerAlarm
    Private InimAlarmsTagTypes() As String = {"AREA", "ZONA", "SENSOR"} 'Gestione Inim Alarms

    'Variabili gestione ZWAVE
    Private ZWaveServiceTag As String

End Class
