<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tapparella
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbScende = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbSale = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.groupTipo = New System.Windows.Forms.GroupBox
        Me.rbgTipoStandard = New System.Windows.Forms.RadioButton
        Me.rbgTipoInterlock = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.groupTipo.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Black
        Me.btnOK.Location = New System.Drawing.Point(48, 164)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(152, 26)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox1.Controls.Add(Me.groupTipo)
        Me.GroupBox1.Controls.Add(Me.cmbScende)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbSale)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(404, 159)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmbScende
        '
        Me.cmbScende.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbScende.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbScende.FormattingEnabled = True
        Me.cmbScende.Location = New System.Drawing.Point(88, 59)
        Me.cmbScende.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbScende.Name = "cmbScende"
        Me.cmbScende.Size = New System.Drawing.Size(299, 21)
        Me.cmbScende.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Chiude"
        '
        'cmbSale
        '
        Me.cmbSale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSale.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSale.FormattingEnabled = True
        Me.cmbSale.Location = New System.Drawing.Point(88, 14)
        Me.cmbSale.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbSale.Name = "cmbSale"
        Me.cmbSale.Size = New System.Drawing.Size(299, 21)
        Me.cmbSale.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Apre"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(208, 165)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 26)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Annulla"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'groupTipo
        '
        Me.groupTipo.Controls.Add(Me.rbgTipoInterlock)
        Me.groupTipo.Controls.Add(Me.rbgTipoStandard)
        Me.groupTipo.Location = New System.Drawing.Point(11, 86)
        Me.groupTipo.Name = "groupTipo"
        Me.groupTipo.Size = New System.Drawing.Size(217, 49)
        Me.groupTipo.TabIndex = 8
        Me.groupTipo.TabStop = False
        Me.groupTipo.Text = "Type"
        '
        'rbgTipoStandard
        '
        Me.rbgTipoStandard.AutoSize = True
        Me.rbgTipoStandard.ForeColor = System.Drawing.Color.Black
        Me.rbgTipoStandard.Location = New System.Drawing.Point(15, 20)
        Me.rbgTipoStandard.Name = "rbgTipoStandard"
        Me.rbgTipoStandard.Size = New System.Drawing.Size(84, 17)
        Me.rbgTipoStandard.TabIndex = 0
        Me.rbgTipoStandard.TabStop = True
        Me.rbgTipoStandard.Text = "Standard"
        Me.rbgTipoStandard.UseVisualStyleBackColor = True
        '
        'rbgTipoInterlock
        '
        Me.rbgTipoInterlock.AutoSize = True
        Me.rbgTipoInterlock.ForeColor = System.Drawing.Color.Black
        Me.rbgTipoInterlock.Location = New System.Drawing.Point(105, 20)
        Me.rbgTipoInterlock.Name = "rbgTipoInterlock"
        Me.rbgTipoInterlock.Size = New System.Drawing.Size(85, 17)
        Me.rbgTipoInterlock.TabIndex = 1
        Me.rbgTipoInterlock.TabStop = True
        Me.rbgTipoInterlock.Text = "Interlock"
        Me.rbgTipoInterlock.UseVisualStyleBackColor = True
        '
        'Tapparella
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(404, 202)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tapparella"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comando Tapparella"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.groupTipo.ResumeLayout(False)
        Me.groupTipo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSale As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbScende As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents groupTipo As System.Windows.Forms.GroupBox
    Friend WithEvents rbgTipoInterlock As System.Windows.Forms.RadioButton
    Friend WithEvents rbgTipoStandard As System.Windows.Forms.RadioButton
End Class
