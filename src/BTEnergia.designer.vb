<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BTEnergia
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CmbDevice = New System.Windows.Forms.ComboBox
        Me.CmbTensione = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CmbEnergia = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CmbPotenza = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CmbCorrente = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CmbPunto2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CmbPunto3 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.CmbPunto4 = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CmbPunto1 = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.CmbPunto6 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CmbPunto7 = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CmbPunto8 = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.CmbPunto5 = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Black
        Me.btnOK.Location = New System.Drawing.Point(248, 338)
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
        Me.Button1.Location = New System.Drawing.Point(408, 339)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(152, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Annulla"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(95, 30)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Dispositivo"
        Me.Label1.Visible = False
        '
        'CmbDevice
        '
        Me.CmbDevice.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbDevice.FormattingEnabled = True
        Me.CmbDevice.Location = New System.Drawing.Point(203, 21)
        Me.CmbDevice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbDevice.Name = "CmbDevice"
        Me.CmbDevice.Size = New System.Drawing.Size(160, 21)
        Me.CmbDevice.TabIndex = 4
        Me.CmbDevice.Visible = False
        '
        'CmbTensione
        '
        Me.CmbTensione.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbTensione.FormattingEnabled = True
        Me.CmbTensione.Location = New System.Drawing.Point(203, 67)
        Me.CmbTensione.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbTensione.Name = "CmbTensione"
        Me.CmbTensione.Size = New System.Drawing.Size(160, 21)
        Me.CmbTensione.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(95, 76)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Tensione"
        '
        'CmbEnergia
        '
        Me.CmbEnergia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbEnergia.FormattingEnabled = True
        Me.CmbEnergia.Location = New System.Drawing.Point(203, 148)
        Me.CmbEnergia.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbEnergia.Name = "CmbEnergia"
        Me.CmbEnergia.Size = New System.Drawing.Size(160, 21)
        Me.CmbEnergia.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(95, 157)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Energia"
        '
        'CmbPotenza
        '
        Me.CmbPotenza.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPotenza.FormattingEnabled = True
        Me.CmbPotenza.Location = New System.Drawing.Point(203, 121)
        Me.CmbPotenza.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPotenza.Name = "CmbPotenza"
        Me.CmbPotenza.Size = New System.Drawing.Size(160, 21)
        Me.CmbPotenza.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(95, 130)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Potenza"
        '
        'CmbCorrente
        '
        Me.CmbCorrente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCorrente.FormattingEnabled = True
        Me.CmbCorrente.Location = New System.Drawing.Point(203, 94)
        Me.CmbCorrente.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbCorrente.Name = "CmbCorrente"
        Me.CmbCorrente.Size = New System.Drawing.Size(160, 21)
        Me.CmbCorrente.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(95, 103)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Corrente"
        '
        'CmbPunto2
        '
        Me.CmbPunto2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto2.FormattingEnabled = True
        Me.CmbPunto2.Location = New System.Drawing.Point(203, 241)
        Me.CmbPunto2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto2.Name = "CmbPunto2"
        Me.CmbPunto2.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto2.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(95, 250)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Punto 2"
        '
        'CmbPunto3
        '
        Me.CmbPunto3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto3.FormattingEnabled = True
        Me.CmbPunto3.Location = New System.Drawing.Point(203, 268)
        Me.CmbPunto3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto3.Name = "CmbPunto3"
        Me.CmbPunto3.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto3.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(95, 277)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Punto 3"
        '
        'CmbPunto4
        '
        Me.CmbPunto4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto4.FormattingEnabled = True
        Me.CmbPunto4.Location = New System.Drawing.Point(203, 295)
        Me.CmbPunto4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto4.Name = "CmbPunto4"
        Me.CmbPunto4.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto4.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(95, 304)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Punto 4"
        '
        'CmbPunto1
        '
        Me.CmbPunto1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto1.FormattingEnabled = True
        Me.CmbPunto1.Location = New System.Drawing.Point(203, 214)
        Me.CmbPunto1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto1.Name = "CmbPunto1"
        Me.CmbPunto1.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto1.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(95, 223)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Punto 1"
        '
        'CmbPunto6
        '
        Me.CmbPunto6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto6.FormattingEnabled = True
        Me.CmbPunto6.Location = New System.Drawing.Point(551, 241)
        Me.CmbPunto6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto6.Name = "CmbPunto6"
        Me.CmbPunto6.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto6.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(443, 250)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Punto 6"
        '
        'CmbPunto7
        '
        Me.CmbPunto7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto7.FormattingEnabled = True
        Me.CmbPunto7.Location = New System.Drawing.Point(551, 268)
        Me.CmbPunto7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto7.Name = "CmbPunto7"
        Me.CmbPunto7.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto7.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(443, 277)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(50, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Punto 7"
        '
        'CmbPunto8
        '
        Me.CmbPunto8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto8.FormattingEnabled = True
        Me.CmbPunto8.Location = New System.Drawing.Point(551, 295)
        Me.CmbPunto8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto8.Name = "CmbPunto8"
        Me.CmbPunto8.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto8.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(443, 304)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Punto 8"
        '
        'CmbPunto5
        '
        Me.CmbPunto5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbPunto5.FormattingEnabled = True
        Me.CmbPunto5.Location = New System.Drawing.Point(551, 214)
        Me.CmbPunto5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CmbPunto5.Name = "CmbPunto5"
        Me.CmbPunto5.Size = New System.Drawing.Size(160, 21)
        Me.CmbPunto5.TabIndex = 22
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(443, 223)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Punto 5"
        '
        'BTEnergia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(804, 385)
        Me.Controls.Add(Me.CmbPunto6)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmbPunto7)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CmbPunto8)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.CmbPunto5)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CmbPunto2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CmbPunto3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CmbPunto4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CmbPunto1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.CmbCorrente)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CmbPotenza)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CmbEnergia)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CmbTensione)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmbDevice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BTEnergia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Punti Gestione Energia BTicino"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CmbDevice As System.Windows.Forms.ComboBox
    Friend WithEvents CmbTensione As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbEnergia As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbPotenza As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbCorrente As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto6 As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto7 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CmbPunto5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
