<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TermostatoPlus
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbTR = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbEV = New System.Windows.Forms.ComboBox()
        Me.cmbEN = New System.Windows.Forms.ComboBox()
        Me.cmbEG = New System.Windows.Forms.ComboBox()
        Me.cmbIV = New System.Windows.Forms.ComboBox()
        Me.cmbIN = New System.Windows.Forms.ComboBox()
        Me.cmbIG = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbModo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Black
        Me.btnOK.Location = New System.Drawing.Point(337, 205)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(133, 26)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbTR)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmbEV)
        Me.GroupBox1.Controls.Add(Me.cmbEN)
        Me.GroupBox1.Controls.Add(Me.cmbEG)
        Me.GroupBox1.Controls.Add(Me.cmbIV)
        Me.GroupBox1.Controls.Add(Me.cmbIN)
        Me.GroupBox1.Controls.Add(Me.cmbIG)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbModo)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(612, 189)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmbTR
        '
        Me.cmbTR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTR.FormattingEnabled = True
        Me.cmbTR.Location = New System.Drawing.Point(420, 13)
        Me.cmbTR.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbTR.Name = "cmbTR"
        Me.cmbTR.Size = New System.Drawing.Size(162, 21)
        Me.cmbTR.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(283, 20)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(131, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Temperatura Rilevata"
        '
        'cmbEV
        '
        Me.cmbEV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEV.FormattingEnabled = True
        Me.cmbEV.Location = New System.Drawing.Point(420, 120)
        Me.cmbEV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbEV.Name = "cmbEV"
        Me.cmbEV.Size = New System.Drawing.Size(164, 21)
        Me.cmbEV.TabIndex = 12
        '
        'cmbEN
        '
        Me.cmbEN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEN.FormattingEnabled = True
        Me.cmbEN.Location = New System.Drawing.Point(248, 120)
        Me.cmbEN.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbEN.Name = "cmbEN"
        Me.cmbEN.Size = New System.Drawing.Size(165, 21)
        Me.cmbEN.TabIndex = 11
        '
        'cmbEG
        '
        Me.cmbEG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEG.FormattingEnabled = True
        Me.cmbEG.Location = New System.Drawing.Point(77, 120)
        Me.cmbEG.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbEG.Name = "cmbEG"
        Me.cmbEG.Size = New System.Drawing.Size(162, 21)
        Me.cmbEG.TabIndex = 10
        '
        'cmbIV
        '
        Me.cmbIV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIV.FormattingEnabled = True
        Me.cmbIV.Location = New System.Drawing.Point(420, 84)
        Me.cmbIV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbIV.Name = "cmbIV"
        Me.cmbIV.Size = New System.Drawing.Size(164, 21)
        Me.cmbIV.TabIndex = 9
        '
        'cmbIN
        '
        Me.cmbIN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIN.FormattingEnabled = True
        Me.cmbIN.Location = New System.Drawing.Point(248, 84)
        Me.cmbIN.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbIN.Name = "cmbIN"
        Me.cmbIN.Size = New System.Drawing.Size(164, 21)
        Me.cmbIN.TabIndex = 8
        '
        'cmbIG
        '
        Me.cmbIG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIG.FormattingEnabled = True
        Me.cmbIG.Location = New System.Drawing.Point(77, 84)
        Me.cmbIG.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbIG.Name = "cmbIG"
        Me.cmbIG.Size = New System.Drawing.Size(164, 21)
        Me.cmbIG.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(416, 59)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Vuoto"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(245, 59)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Notte"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(74, 60)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Giorno"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 128)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Estate"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 89)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Inverno"
        '
        'cmbModo
        '
        Me.cmbModo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModo.FormattingEnabled = True
        Me.cmbModo.Location = New System.Drawing.Point(77, 14)
        Me.cmbModo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbModo.Name = "cmbModo"
        Me.cmbModo.Size = New System.Drawing.Size(164, 21)
        Me.cmbModo.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Modo"
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(477, 205)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 26)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Annulla"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TermostatoPlus
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(612, 238)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TermostatoPlus"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tags Termostato Plus"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbModo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbIG As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbEV As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEN As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEG As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIV As System.Windows.Forms.ComboBox
    Friend WithEvents cmbIN As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTR As System.Windows.Forms.ComboBox
End Class
