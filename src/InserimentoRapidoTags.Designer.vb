<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InserimentoRapidoTags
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
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtdanumero = New System.Windows.Forms.TextBox
        Me.txtAnumero = New System.Windows.Forms.TextBox
        Me.txtprefisso = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtSuffisso = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.txtMinRaw = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMaxRaw = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtMaxEU = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMinEU = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkSwapBytes = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkswapbits = New System.Windows.Forms.CheckBox
        Me.txtIncremento = New System.Windows.Forms.TextBox
        Me.txtIndirizzoPartenza = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtSlaveID = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbAreaType = New System.Windows.Forms.ComboBox
        Me.cmbFunzioneTechnoBus = New System.Windows.Forms.ComboBox
        Me.lblFunzioneTechnoBus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(176, 279)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(140, 26)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(323, 279)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 26)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Da numero"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(239, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "A numero"
        '
        'txtdanumero
        '
        Me.txtdanumero.Location = New System.Drawing.Point(90, 12)
        Me.txtdanumero.Name = "txtdanumero"
        Me.txtdanumero.Size = New System.Drawing.Size(124, 21)
        Me.txtdanumero.TabIndex = 10
        Me.txtdanumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnumero
        '
        Me.txtAnumero.Location = New System.Drawing.Point(315, 12)
        Me.txtAnumero.Name = "txtAnumero"
        Me.txtAnumero.Size = New System.Drawing.Size(124, 21)
        Me.txtAnumero.TabIndex = 11
        Me.txtAnumero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtprefisso
        '
        Me.txtprefisso.Location = New System.Drawing.Point(90, 69)
        Me.txtprefisso.Name = "txtprefisso"
        Me.txtprefisso.Size = New System.Drawing.Size(124, 21)
        Me.txtprefisso.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Prefisso"
        '
        'txtSuffisso
        '
        Me.txtSuffisso.Location = New System.Drawing.Point(315, 71)
        Me.txtSuffisso.Name = "txtSuffisso"
        Me.txtSuffisso.Size = New System.Drawing.Size(124, 21)
        Me.txtSuffisso.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(239, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Suffisso"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 138)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Tipo"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(90, 133)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(123, 21)
        Me.ComboBox1.TabIndex = 17
        '
        'txtMinRaw
        '
        Me.txtMinRaw.Location = New System.Drawing.Point(90, 170)
        Me.txtMinRaw.Name = "txtMinRaw"
        Me.txtMinRaw.Size = New System.Drawing.Size(124, 21)
        Me.txtMinRaw.TabIndex = 18
        Me.txtMinRaw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Min Raw"
        '
        'txtMaxRaw
        '
        Me.txtMaxRaw.Location = New System.Drawing.Point(315, 170)
        Me.txtMaxRaw.Name = "txtMaxRaw"
        Me.txtMaxRaw.Size = New System.Drawing.Size(124, 21)
        Me.txtMaxRaw.TabIndex = 19
        Me.txtMaxRaw.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(239, 177)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Max Raw"
        '
        'txtMaxEU
        '
        Me.txtMaxEU.Location = New System.Drawing.Point(315, 196)
        Me.txtMaxEU.Name = "txtMaxEU"
        Me.txtMaxEU.Size = New System.Drawing.Size(124, 21)
        Me.txtMaxEU.TabIndex = 21
        Me.txtMaxEU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(239, 203)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Max EU"
        '
        'txtMinEU
        '
        Me.txtMinEU.AcceptsReturn = True
        Me.txtMinEU.Location = New System.Drawing.Point(90, 196)
        Me.txtMinEU.Name = "txtMinEU"
        Me.txtMinEU.Size = New System.Drawing.Size(124, 21)
        Me.txtMinEU.TabIndex = 20
        Me.txtMinEU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 203)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Min EU"
        '
        'chkSwapBytes
        '
        Me.chkSwapBytes.AutoSize = True
        Me.chkSwapBytes.Location = New System.Drawing.Point(91, 230)
        Me.chkSwapBytes.Name = "chkSwapBytes"
        Me.chkSwapBytes.Size = New System.Drawing.Size(15, 14)
        Me.chkSwapBytes.TabIndex = 22
        Me.chkSwapBytes.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 231)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Swap Bytes"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(239, 231)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Swap Bits"
        '
        'chkswapbits
        '
        Me.chkswapbits.AutoSize = True
        Me.chkswapbits.Location = New System.Drawing.Point(316, 230)
        Me.chkswapbits.Name = "chkswapbits"
        Me.chkswapbits.Size = New System.Drawing.Size(15, 14)
        Me.chkswapbits.TabIndex = 23
        Me.chkswapbits.UseVisualStyleBackColor = True
        '
        'txtIncremento
        '
        Me.txtIncremento.Location = New System.Drawing.Point(315, 40)
        Me.txtIncremento.Name = "txtIncremento"
        Me.txtIncremento.Size = New System.Drawing.Size(124, 21)
        Me.txtIncremento.TabIndex = 13
        Me.txtIncremento.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIndirizzoPartenza
        '
        Me.txtIndirizzoPartenza.Location = New System.Drawing.Point(90, 40)
        Me.txtIndirizzoPartenza.Name = "txtIndirizzoPartenza"
        Me.txtIndirizzoPartenza.Size = New System.Drawing.Size(124, 21)
        Me.txtIndirizzoPartenza.TabIndex = 12
        Me.txtIndirizzoPartenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(236, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(73, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Incremento"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(14, 38)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 26)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Indirizzo iniziale"
        '
        'txtSlaveID
        '
        Me.txtSlaveID.Location = New System.Drawing.Point(89, 98)
        Me.txtSlaveID.Name = "txtSlaveID"
        Me.txtSlaveID.Size = New System.Drawing.Size(124, 21)
        Me.txtSlaveID.TabIndex = 16
        Me.txtSlaveID.Text = "1"
        Me.txtSlaveID.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 105)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 13)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Slave id"
        '
        'cmbAreaType
        '
        Me.cmbAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAreaType.FormattingEnabled = True
        Me.cmbAreaType.Items.AddRange(New Object() {"$u", "$s", "$L", "$LD", "$T"})
        Me.cmbAreaType.Location = New System.Drawing.Point(90, 98)
        Me.cmbAreaType.Name = "cmbAreaType"
        Me.cmbAreaType.Size = New System.Drawing.Size(123, 21)
        Me.cmbAreaType.TabIndex = 29
        '
        'cmbFunzioneTechnoBus
        '
        Me.cmbFunzioneTechnoBus.FormattingEnabled = True
        Me.cmbFunzioneTechnoBus.Items.AddRange(New Object() {"DI", "DO", "AI", "AO"})
        Me.cmbFunzioneTechnoBus.Location = New System.Drawing.Point(315, 133)
        Me.cmbFunzioneTechnoBus.Name = "cmbFunzioneTechnoBus"
        Me.cmbFunzioneTechnoBus.Size = New System.Drawing.Size(123, 21)
        Me.cmbFunzioneTechnoBus.TabIndex = 31
        '
        'lblFunzioneTechnoBus
        '
        Me.lblFunzioneTechnoBus.Location = New System.Drawing.Point(236, 131)
        Me.lblFunzioneTechnoBus.Name = "lblFunzioneTechnoBus"
        Me.lblFunzioneTechnoBus.Size = New System.Drawing.Size(77, 32)
        Me.lblFunzioneTechnoBus.TabIndex = 30
        Me.lblFunzioneTechnoBus.Text = "Funzione Technobus"
        '
        'InserimentoRapidoTags
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(465, 314)
        Me.Controls.Add(Me.cmbFunzioneTechnoBus)
        Me.Controls.Add(Me.lblFunzioneTechnoBus)
        Me.Controls.Add(Me.cmbAreaType)
        Me.Controls.Add(Me.txtSlaveID)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtIncremento)
        Me.Controls.Add(Me.txtIndirizzoPartenza)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chkswapbits)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.chkSwapBytes)
        Me.Controls.Add(Me.txtMaxEU)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtMinEU)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtMaxRaw)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtMinRaw)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtSuffisso)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtprefisso)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtAnumero)
        Me.Controls.Add(Me.txtdanumero)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "InserimentoRapidoTags"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inserimento Rapido Tags"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtdanumero As System.Windows.Forms.TextBox
    Friend WithEvents txtAnumero As System.Windows.Forms.TextBox
    Friend WithEvents txtprefisso As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSuffisso As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtMinRaw As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMaxRaw As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtMaxEU As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMinEU As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkSwapBytes As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkswapbits As System.Windows.Forms.CheckBox
    Friend WithEvents txtIncremento As System.Windows.Forms.TextBox
    Friend WithEvents txtIndirizzoPartenza As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtSlaveID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbAreaType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFunzioneTechnoBus As System.Windows.Forms.ComboBox
    Friend WithEvents lblFunzioneTechnoBus As System.Windows.Forms.Label
End Class
