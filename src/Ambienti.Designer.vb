<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ambienti
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ambienti))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Me.PanelForm = New System.Windows.Forms.Panel
        Me.PanelDettaglio = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PanelToolDettaglio = New System.Windows.Forms.Panel
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton41 = New System.Windows.Forms.ToolBarButton
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.GDettaglio = New FarPoint.Win.Spread.FpSpread
        Me.GDettaglio_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelAmbienti = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PanelToolAmbienti = New System.Windows.Forms.Panel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton40 = New System.Windows.Forms.ToolBarButton
        Me.GAmbienti = New FarPoint.Win.Spread.FpSpread
        Me.GAmbienti_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ILAmbienti = New System.Windows.Forms.ImageList(Me.components)
        Me.ILPunti = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.PanelForm.SuspendLayout()
        Me.PanelDettaglio.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelToolDettaglio.SuspendLayout()
        CType(Me.GDettaglio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GDettaglio_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelAmbienti.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanelToolAmbienti.SuspendLayout()
        CType(Me.GAmbienti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GAmbienti_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelForm
        '
        Me.PanelForm.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelForm.Controls.Add(Me.PanelDettaglio)
        Me.PanelForm.Controls.Add(Me.Splitter1)
        Me.PanelForm.Controls.Add(Me.PanelAmbienti)
        Me.PanelForm.Location = New System.Drawing.Point(2, 36)
        Me.PanelForm.Name = "PanelForm"
        Me.PanelForm.Size = New System.Drawing.Size(782, 696)
        Me.PanelForm.TabIndex = 0
        '
        'PanelDettaglio
        '
        Me.PanelDettaglio.Controls.Add(Me.GroupBox2)
        Me.PanelDettaglio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDettaglio.Location = New System.Drawing.Point(0, 325)
        Me.PanelDettaglio.Name = "PanelDettaglio"
        Me.PanelDettaglio.Size = New System.Drawing.Size(782, 371)
        Me.PanelDettaglio.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PanelToolDettaglio)
        Me.GroupBox2.Controls.Add(Me.GDettaglio)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(782, 371)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Controlli ambiente"
        '
        'PanelToolDettaglio
        '
        Me.PanelToolDettaglio.Controls.Add(Me.ToolBar2)
        Me.PanelToolDettaglio.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelToolDettaglio.Location = New System.Drawing.Point(749, 19)
        Me.PanelToolDettaglio.Name = "PanelToolDettaglio"
        Me.PanelToolDettaglio.Size = New System.Drawing.Size(30, 349)
        Me.PanelToolDettaglio.TabIndex = 3
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton41})
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.ImageList = Me.ImageListStandardButtons
        Me.ToolBar2.Location = New System.Drawing.Point(6, 0)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(24, 349)
        Me.ToolBar2.TabIndex = 56
        '
        'ToolBarButton41
        '
        Me.ToolBarButton41.ImageIndex = 3
        Me.ToolBarButton41.Name = "ToolBarButton41"
        Me.ToolBarButton41.Tag = "ELIMINA"
        Me.ToolBarButton41.ToolTipText = "Elimina controllo selezionato"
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
        'GDettaglio
        '
        Me.GDettaglio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GDettaglio.BackColor = System.Drawing.Color.LightGray
        Me.GDettaglio.ButtonDrawMode = CType(4, FarPoint.Win.Spread.ButtonDrawModes)
        Me.GDettaglio.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.GDettaglio.Location = New System.Drawing.Point(10, 23)
        Me.GDettaglio.Name = "GDettaglio"
        Me.GDettaglio.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.GDettaglio_Sheet1})
        Me.GDettaglio.Size = New System.Drawing.Size(741, 341)
        Me.GDettaglio.TabIndex = 2
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.GDettaglio.TextTipAppearance = TipAppearance1
        Me.GDettaglio.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'GDettaglio_Sheet1
        '
        Me.GDettaglio_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.GDettaglio_Sheet1.Models = CType(resources.GetObject("GDettaglio_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.GDettaglio_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.GDettaglio_Sheet1.SheetName = "Sheet1"
        Me.GDettaglio_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 315)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(782, 10)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'PanelAmbienti
        '
        Me.PanelAmbienti.Controls.Add(Me.GroupBox1)
        Me.PanelAmbienti.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAmbienti.Location = New System.Drawing.Point(0, 0)
        Me.PanelAmbienti.Name = "PanelAmbienti"
        Me.PanelAmbienti.Size = New System.Drawing.Size(782, 315)
        Me.PanelAmbienti.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PanelToolAmbienti)
        Me.GroupBox1.Controls.Add(Me.GAmbienti)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(782, 315)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ambienti"
        '
        'PanelToolAmbienti
        '
        Me.PanelToolAmbienti.Controls.Add(Me.ToolBar1)
        Me.PanelToolAmbienti.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelToolAmbienti.Location = New System.Drawing.Point(755, 19)
        Me.PanelToolAmbienti.Name = "PanelToolAmbienti"
        Me.PanelToolAmbienti.Size = New System.Drawing.Size(24, 293)
        Me.PanelToolAmbienti.TabIndex = 2
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton40})
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageListStandardButtons
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(24, 293)
        Me.ToolBar1.TabIndex = 55
        '
        'ToolBarButton40
        '
        Me.ToolBarButton40.ImageIndex = 3
        Me.ToolBarButton40.Name = "ToolBarButton40"
        Me.ToolBarButton40.Tag = "ELIMINA"
        Me.ToolBarButton40.ToolTipText = "Elimina ambiente selezionato"
        '
        'GAmbienti
        '
        Me.GAmbienti.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GAmbienti.BackColor = System.Drawing.Color.LightGray
        Me.GAmbienti.ButtonDrawMode = CType(4, FarPoint.Win.Spread.ButtonDrawModes)
        Me.GAmbienti.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.GAmbienti.Location = New System.Drawing.Point(10, 19)
        Me.GAmbienti.Name = "GAmbienti"
        Me.GAmbienti.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.GAmbienti_Sheet1})
        Me.GAmbienti.Size = New System.Drawing.Size(739, 287)
        Me.GAmbienti.TabIndex = 1
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.GAmbienti.TextTipAppearance = TipAppearance2
        Me.GAmbienti.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'GAmbienti_Sheet1
        '
        Me.GAmbienti_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.GAmbienti_Sheet1.Models = CType(resources.GetObject("GAmbienti_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.GAmbienti_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.GAmbienti_Sheet1.SheetName = "Sheet1"
        Me.GAmbienti_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        '
        'ILAmbienti
        '
        Me.ILAmbienti.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ILAmbienti.ImageSize = New System.Drawing.Size(32, 32)
        Me.ILAmbienti.TransparentColor = System.Drawing.Color.Transparent
        '
        'ILPunti
        '
        Me.ILPunti.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ILPunti.ImageSize = New System.Drawing.Size(32, 32)
        Me.ILPunti.TransparentColor = System.Drawing.Color.Transparent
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
        Me.ToolBar.Size = New System.Drawing.Size(784, 26)
        Me.ToolBar.TabIndex = 53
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
        Me.ToolBarButton4.ToolTipText = "Delete"
        Me.ToolBarButton4.Visible = False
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
        'Ambienti
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(784, 734)
        Me.Controls.Add(Me.ToolBar)
        Me.Controls.Add(Me.PanelForm)
        Me.Name = "Ambienti"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ambienti"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelForm.ResumeLayout(False)
        Me.PanelDettaglio.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelToolDettaglio.ResumeLayout(False)
        Me.PanelToolDettaglio.PerformLayout()
        CType(Me.GDettaglio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GDettaglio_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelAmbienti.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.PanelToolAmbienti.ResumeLayout(False)
        Me.PanelToolAmbienti.PerformLayout()
        CType(Me.GAmbienti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GAmbienti_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelForm As System.Windows.Forms.Panel
    Friend WithEvents PanelDettaglio As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelAmbienti As System.Windows.Forms.Panel
    Friend WithEvents ILAmbienti As System.Windows.Forms.ImageList
    Friend WithEvents ILPunti As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GAmbienti As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GAmbienti_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GDettaglio As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GDettaglio_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelToolDettaglio As System.Windows.Forms.Panel
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelToolAmbienti As System.Windows.Forms.Panel
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton10 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton41 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton40 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList
End Class
