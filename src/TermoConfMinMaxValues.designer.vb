<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TermoConfMinMaxValues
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.gbTags = New System.Windows.Forms.GroupBox()
        Me.tvTags = New System.Windows.Forms.TreeView()
        Me.gbElenco = New System.Windows.Forms.GroupBox()
        Me.btnEliminaRiga = New System.Windows.Forms.Button()
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.IDVariable = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MinVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaxVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.rbDynamic = New System.Windows.Forms.RadioButton()
        Me.rbStatic = New System.Windows.Forms.RadioButton()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.gbTags.SuspendLayout()
        Me.gbElenco.SuspendLayout()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Location = New System.Drawing.Point(5, 72)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(614, 270)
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.gbTags)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gbElenco)
        Me.SplitContainer1.Size = New System.Drawing.Size(614, 270)
        Me.SplitContainer1.SplitterDistance = 203
        Me.SplitContainer1.TabIndex = 0
        '
        'gbTags
        '
        Me.gbTags.Controls.Add(Me.tvTags)
        Me.gbTags.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbTags.Location = New System.Drawing.Point(0, 0)
        Me.gbTags.Name = "gbTags"
        Me.gbTags.Size = New System.Drawing.Size(203, 270)
        Me.gbTags.TabIndex = 0
        Me.gbTags.TabStop = False
        Me.gbTags.Text = "Tags"
        '
        'tvTags
        '
        Me.tvTags.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvTags.Location = New System.Drawing.Point(3, 16)
        Me.tvTags.Name = "tvTags"
        Me.tvTags.ShowLines = False
        Me.tvTags.ShowPlusMinus = False
        Me.tvTags.ShowRootLines = False
        Me.tvTags.Size = New System.Drawing.Size(197, 251)
        Me.tvTags.TabIndex = 0
        '
        'gbElenco
        '
        Me.gbElenco.Controls.Add(Me.btnEliminaRiga)
        Me.gbElenco.Controls.Add(Me.Griglia)
        Me.gbElenco.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbElenco.Location = New System.Drawing.Point(0, 0)
        Me.gbElenco.Name = "gbElenco"
        Me.gbElenco.Size = New System.Drawing.Size(407, 270)
        Me.gbElenco.TabIndex = 1
        Me.gbElenco.TabStop = False
        Me.gbElenco.Text = "Elenco Soglie"
        '
        'btnEliminaRiga
        '
        Me.btnEliminaRiga.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminaRiga.Location = New System.Drawing.Point(295, 11)
        Me.btnEliminaRiga.Name = "btnEliminaRiga"
        Me.btnEliminaRiga.Size = New System.Drawing.Size(106, 27)
        Me.btnEliminaRiga.TabIndex = 2
        Me.btnEliminaRiga.Text = "Elimina riga"
        Me.btnEliminaRiga.UseVisualStyleBackColor = True
        '
        'Griglia
        '
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDVariable, Me.MinVal, Me.MaxVal})
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.Griglia.Location = New System.Drawing.Point(3, 42)
        Me.Griglia.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Griglia.MultiSelect = False
        Me.Griglia.Name = "Griglia"
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ShowCellErrors = False
        Me.Griglia.ShowRowErrors = False
        Me.Griglia.Size = New System.Drawing.Size(400, 225)
        Me.Griglia.TabIndex = 1
        '
        'IDVariable
        '
        Me.IDVariable.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.IDVariable.DefaultCellStyle = DataGridViewCellStyle5
        Me.IDVariable.HeaderText = "Tag"
        Me.IDVariable.MinimumWidth = 200
        Me.IDVariable.Name = "IDVariable"
        Me.IDVariable.ReadOnly = True
        Me.IDVariable.Width = 200
        '
        'MinVal
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.MinVal.DefaultCellStyle = DataGridViewCellStyle6
        Me.MinVal.HeaderText = "Valore"
        Me.MinVal.MinimumWidth = 60
        Me.MinVal.Name = "MinVal"
        Me.MinVal.Width = 62
        '
        'MaxVal
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.MaxVal.DefaultCellStyle = DataGridViewCellStyle7
        Me.MaxVal.HeaderText = "Soglia"
        Me.MaxVal.MinimumWidth = 60
        Me.MaxVal.Name = "MaxVal"
        Me.MaxVal.Width = 61
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(33, 349)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(120, 34)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(474, 349)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 34)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'rbDynamic
        '
        Me.rbDynamic.AutoSize = True
        Me.rbDynamic.Location = New System.Drawing.Point(12, 37)
        Me.rbDynamic.Name = "rbDynamic"
        Me.rbDynamic.Size = New System.Drawing.Size(69, 17)
        Me.rbDynamic.TabIndex = 3
        Me.rbDynamic.TabStop = True
        Me.rbDynamic.Text = "Dinamica"
        Me.rbDynamic.UseVisualStyleBackColor = True
        '
        'rbStatic
        '
        Me.rbStatic.AutoSize = True
        Me.rbStatic.Location = New System.Drawing.Point(12, 12)
        Me.rbStatic.Name = "rbStatic"
        Me.rbStatic.Size = New System.Drawing.Size(58, 17)
        Me.rbStatic.TabIndex = 4
        Me.rbStatic.TabStop = True
        Me.rbStatic.Text = "Statica"
        Me.rbStatic.UseVisualStyleBackColor = True
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(86, 9)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(102, 20)
        Me.txtValue.TabIndex = 5
        '
        'TermoConfMinMaxValues
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(624, 387)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.rbStatic)
        Me.Controls.Add(Me.rbDynamic)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(640, 425)
        Me.Name = "TermoConfMinMaxValues"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuratore soglie MIN-MAX"
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.gbTags.ResumeLayout(False)
        Me.gbElenco.ResumeLayout(False)
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents gbTags As System.Windows.Forms.GroupBox
    Friend WithEvents gbElenco As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rbDynamic As System.Windows.Forms.RadioButton
    Friend WithEvents rbStatic As System.Windows.Forms.RadioButton
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents tvTags As System.Windows.Forms.TreeView
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btnEliminaRiga As System.Windows.Forms.Button
    Friend WithEvents IDVariable As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MinVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaxVal As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
