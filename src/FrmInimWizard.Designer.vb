<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInimWizard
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.labTitoloWiz = New System.Windows.Forms.Label()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.cmbDevice = New System.Windows.Forms.ComboBox()
        Me.labAree = New System.Windows.Forms.Label()
        Me.dgAree = New System.Windows.Forms.DataGridView()
        Me.colAreaNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAreaDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.labSensori = New System.Windows.Forms.Label()
        Me.dgSensori = New System.Windows.Forms.DataGridView()
        Me.colSensNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSensDesc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSensDato = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSensTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkCancella = New System.Windows.Forms.CheckBox()
        Me.btFinish = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgAree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSensori, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainer1.Panel1.Controls.Add(Me.labTitoloWiz)
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblDevice)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbDevice)
        Me.SplitContainer1.Panel2.Controls.Add(Me.labAree)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgAree)
        Me.SplitContainer1.Panel2.Controls.Add(Me.labSensori)
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgSensori)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkCancella)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btFinish)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btCancel)
        Me.SplitContainer1.Size = New System.Drawing.Size(550, 500)
        Me.SplitContainer1.SplitterDistance = 54
        Me.SplitContainer1.TabIndex = 0
        '
        'labTitoloWiz
        '
        Me.labTitoloWiz.AutoSize = True
        Me.labTitoloWiz.BackColor = System.Drawing.Color.Transparent
        Me.labTitoloWiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitoloWiz.Location = New System.Drawing.Point(12, 18)
        Me.labTitoloWiz.Name = "labTitoloWiz"
        Me.labTitoloWiz.Text = "Inim import wizard"
        '
        'lblDevice
        '
        Me.lblDevice.Location = New System.Drawing.Point(9, 12)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(160, 21)
        Me.lblDevice.Text = "Dispositivo di destinazione"
        '
        'cmbDevice
        '
        Me.cmbDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDevice.Location = New System.Drawing.Point(175, 9)
        Me.cmbDevice.Name = "cmbDevice"
        Me.cmbDevice.Size = New System.Drawing.Size(250, 21)
        Me.cmbDevice.TabIndex = 1
        '
        'labAree
        '
        Me.labAree.Location = New System.Drawing.Point(9, 42)
        Me.labAree.Name = "labAree"
        Me.labAree.Size = New System.Drawing.Size(250, 18)
        Me.labAree.Text = "Inim Area"
        '
        'dgAree
        '
        Me.dgAree.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAreaNum, Me.colAreaDesc})
        Me.dgAree.Location = New System.Drawing.Point(12, 62)
        Me.dgAree.Name = "dgAree"
        Me.dgAree.Size = New System.Drawing.Size(526, 120)
        Me.dgAree.TabIndex = 2
        '
        'colAreaNum
        '
        Me.colAreaNum.HeaderText = "N."
        Me.colAreaNum.Name = "colAreaNum"
        Me.colAreaNum.Width = 60
        '
        'colAreaDesc
        '
        Me.colAreaDesc.HeaderText = "Descrizione"
        Me.colAreaDesc.Name = "colAreaDesc"
        Me.colAreaDesc.Width = 300
        '
        'labSensori
        '
        Me.labSensori.Location = New System.Drawing.Point(9, 190)
        Me.labSensori.Name = "labSensori"
        Me.labSensori.Size = New System.Drawing.Size(250, 18)
        Me.labSensori.Text = "Inim Sensore"
        '
        'dgSensori
        '
        Me.dgSensori.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSensNum, Me.colSensDesc, Me.colSensDato, Me.colSensTipo})
        Me.dgSensori.Location = New System.Drawing.Point(12, 210)
        Me.dgSensori.Name = "dgSensori"
        Me.dgSensori.Size = New System.Drawing.Size(526, 150)
        Me.dgSensori.TabIndex = 3
        '
        'colSensNum
        '
        Me.colSensNum.HeaderText = "N."
        Me.colSensNum.Name = "colSensNum"
        Me.colSensNum.Width = 60
        '
        'colSensDesc
        '
        Me.colSensDesc.HeaderText = "Descrizione"
        Me.colSensDesc.Name = "colSensDesc"
        Me.colSensDesc.Width = 220
        '
        'colSensDato
        '
        Me.colSensDato.HeaderText = "Dato"
        Me.colSensDato.Name = "colSensDato"
        Me.colSensDato.Width = 90
        '
        'colSensTipo
        '
        Me.colSensTipo.HeaderText = "Tipo term."
        Me.colSensTipo.Name = "colSensTipo"
        Me.colSensTipo.Width = 90
        '
        'chkCancella
        '
        Me.chkCancella.Location = New System.Drawing.Point(12, 368)
        Me.chkCancella.Name = "chkCancella"
        Me.chkCancella.Size = New System.Drawing.Size(526, 21)
        Me.chkCancella.TabIndex = 4
        Me.chkCancella.Text = "Elimina punti esistenti"
        '
        'btFinish
        '
        Me.btFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFinish.Location = New System.Drawing.Point(380, 405)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Size = New System.Drawing.Size(158, 23)
        Me.btFinish.TabIndex = 5
        Me.btFinish.Text = "&Start Import"
        Me.btFinish.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.Location = New System.Drawing.Point(12, 405)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(120, 23)
        Me.btCancel.TabIndex = 6
        Me.btCancel.Text = "&Close"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'FrmInimWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 500)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FrmInimWizard"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inim import wizard"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgAree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSensori, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents labTitoloWiz As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents cmbDevice As System.Windows.Forms.ComboBox
    Friend WithEvents labAree As System.Windows.Forms.Label
    Friend WithEvents dgAree As System.Windows.Forms.DataGridView
    Friend WithEvents colAreaNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAreaDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents labSensori As System.Windows.Forms.Label
    Friend WithEvents dgSensori As System.Windows.Forms.DataGridView
    Friend WithEvents colSensNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSensDesc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSensDato As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSensTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkCancella As System.Windows.Forms.CheckBox
    Friend WithEvents btFinish As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
End Class
