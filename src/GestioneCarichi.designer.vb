<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GestioneCarichi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GestioneCarichi))
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblGrandezze = New System.Windows.Forms.Label()
        Me.lblUtenze = New System.Windows.Forms.Label()
        Me.lstTags = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GrigliaGrandezze = New FarPoint.Win.Spread.FpSpread()
        Me.GrigliaGrandezze_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GrigliaUtenze = New FarPoint.Win.Spread.FpSpread()
        Me.GrigliaUtenze_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblTags = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.GrigliaGrandezze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrigliaGrandezze_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.GrigliaUtenze, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrigliaUtenze_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Black
        Me.btnOK.Location = New System.Drawing.Point(490, 538)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(152, 30)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(641, 537)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Annulla"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblGrandezze
        '
        Me.lblGrandezze.AutoSize = True
        Me.lblGrandezze.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrandezze.ForeColor = System.Drawing.Color.Black
        Me.lblGrandezze.Location = New System.Drawing.Point(185, 5)
        Me.lblGrandezze.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGrandezze.Name = "lblGrandezze"
        Me.lblGrandezze.Size = New System.Drawing.Size(115, 13)
        Me.lblGrandezze.TabIndex = 3
        Me.lblGrandezze.Text = "Grandezze rilevate"
        '
        'lblUtenze
        '
        Me.lblUtenze.AutoSize = True
        Me.lblUtenze.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUtenze.ForeColor = System.Drawing.Color.Black
        Me.lblUtenze.Location = New System.Drawing.Point(186, 205)
        Me.lblUtenze.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUtenze.Name = "lblUtenze"
        Me.lblUtenze.Size = New System.Drawing.Size(46, 13)
        Me.lblUtenze.TabIndex = 5
        Me.lblUtenze.Text = "Utenze"
        '
        'lstTags
        '
        Me.lstTags.AllowDrop = True
        Me.lstTags.FormattingEnabled = True
        Me.lstTags.Location = New System.Drawing.Point(4, 22)
        Me.lstTags.Name = "lstTags"
        Me.lstTags.Size = New System.Drawing.Size(180, 511)
        Me.lstTags.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GrigliaGrandezze)
        Me.Panel1.Location = New System.Drawing.Point(188, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(603, 172)
        Me.Panel1.TabIndex = 12
        '
        'GrigliaGrandezze
        '
        Me.GrigliaGrandezze.AllowDrop = True
        Me.GrigliaGrandezze.BackColor = System.Drawing.Color.Gray
        Me.GrigliaGrandezze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrigliaGrandezze.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.GrigliaGrandezze.Location = New System.Drawing.Point(0, 0)
        Me.GrigliaGrandezze.Name = "GrigliaGrandezze"
        Me.GrigliaGrandezze.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.GrigliaGrandezze_Sheet1})
        Me.GrigliaGrandezze.Size = New System.Drawing.Size(603, 172)
        Me.GrigliaGrandezze.TabIndex = 7
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.GrigliaGrandezze.TextTipAppearance = TipAppearance1
        Me.GrigliaGrandezze.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'GrigliaGrandezze_Sheet1
        '
        Me.GrigliaGrandezze_Sheet1.Models = CType(resources.GetObject("GrigliaGrandezze_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.GrigliaGrandezze_Sheet1.SheetName = "Sheet1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GrigliaUtenze)
        Me.Panel2.Location = New System.Drawing.Point(189, 223)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(602, 309)
        Me.Panel2.TabIndex = 13
        '
        'GrigliaUtenze
        '
        Me.GrigliaUtenze.AllowDrop = True
        Me.GrigliaUtenze.BackColor = System.Drawing.Color.Gray
        Me.GrigliaUtenze.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GrigliaUtenze.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrigliaUtenze.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.GrigliaUtenze.Location = New System.Drawing.Point(0, 0)
        Me.GrigliaUtenze.Name = "GrigliaUtenze"
        Me.GrigliaUtenze.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.GrigliaUtenze_Sheet1})
        Me.GrigliaUtenze.Size = New System.Drawing.Size(602, 309)
        Me.GrigliaUtenze.TabIndex = 10
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.GrigliaUtenze.TextTipAppearance = TipAppearance2
        Me.GrigliaUtenze.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'GrigliaUtenze_Sheet1
        '
        Me.GrigliaUtenze_Sheet1.Models = CType(resources.GetObject("GrigliaUtenze_Sheet1.Models"), FarPoint.Win.Spread.SheetView.DocumentModels)
        Me.GrigliaUtenze_Sheet1.SheetName = "Sheet1"
        '
        'lblTags
        '
        Me.lblTags.AutoSize = True
        Me.lblTags.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTags.ForeColor = System.Drawing.Color.Black
        Me.lblTags.Location = New System.Drawing.Point(1, 5)
        Me.lblTags.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTags.Name = "lblTags"
        Me.lblTags.Size = New System.Drawing.Size(34, 13)
        Me.lblTags.TabIndex = 14
        Me.lblTags.Text = "Tags"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(654, 199)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(45, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "-"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(698, 199)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 23)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "+"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(744, 199)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(45, 23)
        Me.Button4.TabIndex = 17
        Me.Button4.Text = "1:1"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(748, 2)
        Me.Button5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(45, 23)
        Me.Button5.TabIndex = 20
        Me.Button5.Text = "1:1"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(702, 2)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(45, 23)
        Me.Button6.TabIndex = 19
        Me.Button6.Text = "+"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(658, 2)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(45, 23)
        Me.Button7.TabIndex = 18
        Me.Button7.Text = "-"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'lblHelp
        '
        Me.lblHelp.AutoSize = True
        Me.lblHelp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.ForeColor = System.Drawing.Color.Black
        Me.lblHelp.Location = New System.Drawing.Point(1, 546)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(236, 13)
        Me.lblHelp.TabIndex = 21
        Me.lblHelp.Text = "Drag and drop da Tags sulle griglie"
        '
        'GestioneCarichi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lblTags)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lstTags)
        Me.Controls.Add(Me.lblUtenze)
        Me.Controls.Add(Me.lblGrandezze)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GestioneCarichi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione carichi"
        Me.Panel1.ResumeLayout(False)
        CType(Me.GrigliaGrandezze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrigliaGrandezze_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.GrigliaUtenze, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrigliaUtenze_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblGrandezze As System.Windows.Forms.Label
    Friend WithEvents lblUtenze As System.Windows.Forms.Label
    Friend WithEvents lstTags As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GrigliaGrandezze As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GrigliaGrandezze_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GrigliaUtenze As FarPoint.Win.Spread.FpSpread
    Friend WithEvents GrigliaUtenze_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblTags As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.Label
End Class
