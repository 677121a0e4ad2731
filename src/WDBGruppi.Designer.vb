<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WDBGruppi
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblGruppo1 = New System.Windows.Forms.Label
        Me.txtGruppo1 = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtGruppo2 = New System.Windows.Forms.TextBox
        Me.lblGruppo2 = New System.Windows.Forms.Label
        Me.txtGruppo3 = New System.Windows.Forms.TextBox
        Me.lblGruppo3 = New System.Windows.Forms.Label
        Me.txtGruppo4 = New System.Windows.Forms.TextBox
        Me.lblGruppo4 = New System.Windows.Forms.Label
        Me.txtGruppo8 = New System.Windows.Forms.TextBox
        Me.lblGruppo8 = New System.Windows.Forms.Label
        Me.txtGruppo7 = New System.Windows.Forms.TextBox
        Me.lblGruppo7 = New System.Windows.Forms.Label
        Me.txtGruppo6 = New System.Windows.Forms.TextBox
        Me.lblGruppo6 = New System.Windows.Forms.Label
        Me.txtGruppo5 = New System.Windows.Forms.TextBox
        Me.lblGruppo5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblGruppo1
        '
        Me.lblGruppo1.AutoSize = True
        Me.lblGruppo1.Location = New System.Drawing.Point(60, 18)
        Me.lblGruppo1.Name = "lblGruppo1"
        Me.lblGruppo1.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo1.TabIndex = 0
        Me.lblGruppo1.Text = "Gruppo 1"
        '
        'txtGruppo1
        '
        Me.txtGruppo1.Location = New System.Drawing.Point(117, 11)
        Me.txtGruppo1.MaxLength = 2
        Me.txtGruppo1.Name = "txtGruppo1"
        Me.txtGruppo1.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo1.TabIndex = 1
        Me.txtGruppo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(17, 237)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 29)
        Me.btnOk.TabIndex = 20
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(119, 237)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 29)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtGruppo2
        '
        Me.txtGruppo2.Location = New System.Drawing.Point(117, 37)
        Me.txtGruppo2.MaxLength = 2
        Me.txtGruppo2.Name = "txtGruppo2"
        Me.txtGruppo2.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo2.TabIndex = 5
        Me.txtGruppo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo2
        '
        Me.lblGruppo2.AutoSize = True
        Me.lblGruppo2.Location = New System.Drawing.Point(60, 44)
        Me.lblGruppo2.Name = "lblGruppo2"
        Me.lblGruppo2.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo2.TabIndex = 4
        Me.lblGruppo2.Text = "Gruppo 2"
        '
        'txtGruppo3
        '
        Me.txtGruppo3.Location = New System.Drawing.Point(117, 63)
        Me.txtGruppo3.MaxLength = 2
        Me.txtGruppo3.Name = "txtGruppo3"
        Me.txtGruppo3.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo3.TabIndex = 7
        Me.txtGruppo3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo3
        '
        Me.lblGruppo3.AutoSize = True
        Me.lblGruppo3.Location = New System.Drawing.Point(60, 70)
        Me.lblGruppo3.Name = "lblGruppo3"
        Me.lblGruppo3.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo3.TabIndex = 6
        Me.lblGruppo3.Text = "Gruppo 3"
        '
        'txtGruppo4
        '
        Me.txtGruppo4.Location = New System.Drawing.Point(117, 89)
        Me.txtGruppo4.MaxLength = 2
        Me.txtGruppo4.Name = "txtGruppo4"
        Me.txtGruppo4.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo4.TabIndex = 9
        Me.txtGruppo4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo4
        '
        Me.lblGruppo4.AutoSize = True
        Me.lblGruppo4.Location = New System.Drawing.Point(60, 96)
        Me.lblGruppo4.Name = "lblGruppo4"
        Me.lblGruppo4.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo4.TabIndex = 8
        Me.lblGruppo4.Text = "Gruppo 4"
        '
        'txtGruppo8
        '
        Me.txtGruppo8.Location = New System.Drawing.Point(117, 194)
        Me.txtGruppo8.MaxLength = 2
        Me.txtGruppo8.Name = "txtGruppo8"
        Me.txtGruppo8.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo8.TabIndex = 17
        Me.txtGruppo8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo8
        '
        Me.lblGruppo8.AutoSize = True
        Me.lblGruppo8.Location = New System.Drawing.Point(60, 201)
        Me.lblGruppo8.Name = "lblGruppo8"
        Me.lblGruppo8.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo8.TabIndex = 16
        Me.lblGruppo8.Text = "Gruppo 8"
        '
        'txtGruppo7
        '
        Me.txtGruppo7.Location = New System.Drawing.Point(117, 168)
        Me.txtGruppo7.MaxLength = 2
        Me.txtGruppo7.Name = "txtGruppo7"
        Me.txtGruppo7.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo7.TabIndex = 15
        Me.txtGruppo7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo7
        '
        Me.lblGruppo7.AutoSize = True
        Me.lblGruppo7.Location = New System.Drawing.Point(60, 175)
        Me.lblGruppo7.Name = "lblGruppo7"
        Me.lblGruppo7.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo7.TabIndex = 14
        Me.lblGruppo7.Text = "Gruppo 7"
        '
        'txtGruppo6
        '
        Me.txtGruppo6.Location = New System.Drawing.Point(117, 142)
        Me.txtGruppo6.MaxLength = 2
        Me.txtGruppo6.Name = "txtGruppo6"
        Me.txtGruppo6.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo6.TabIndex = 13
        Me.txtGruppo6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo6
        '
        Me.lblGruppo6.AutoSize = True
        Me.lblGruppo6.Location = New System.Drawing.Point(60, 149)
        Me.lblGruppo6.Name = "lblGruppo6"
        Me.lblGruppo6.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo6.TabIndex = 12
        Me.lblGruppo6.Text = "Gruppo 6"
        '
        'txtGruppo5
        '
        Me.txtGruppo5.Location = New System.Drawing.Point(117, 116)
        Me.txtGruppo5.MaxLength = 2
        Me.txtGruppo5.Name = "txtGruppo5"
        Me.txtGruppo5.Size = New System.Drawing.Size(82, 20)
        Me.txtGruppo5.TabIndex = 11
        Me.txtGruppo5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGruppo5
        '
        Me.lblGruppo5.AutoSize = True
        Me.lblGruppo5.Location = New System.Drawing.Point(60, 123)
        Me.lblGruppo5.Name = "lblGruppo5"
        Me.lblGruppo5.Size = New System.Drawing.Size(51, 13)
        Me.lblGruppo5.TabIndex = 10
        Me.lblGruppo5.Text = "Gruppo 5"
        '
        'WDBGruppi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(211, 269)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtGruppo8)
        Me.Controls.Add(Me.lblGruppo8)
        Me.Controls.Add(Me.txtGruppo7)
        Me.Controls.Add(Me.lblGruppo7)
        Me.Controls.Add(Me.txtGruppo6)
        Me.Controls.Add(Me.lblGruppo6)
        Me.Controls.Add(Me.txtGruppo5)
        Me.Controls.Add(Me.lblGruppo5)
        Me.Controls.Add(Me.txtGruppo4)
        Me.Controls.Add(Me.lblGruppo4)
        Me.Controls.Add(Me.txtGruppo3)
        Me.Controls.Add(Me.lblGruppo3)
        Me.Controls.Add(Me.txtGruppo2)
        Me.Controls.Add(Me.lblGruppo2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtGruppo1)
        Me.Controls.Add(Me.lblGruppo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "WDBGruppi"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Associazione Tag-Gruppi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblGruppo1 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo1 As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtGruppo2 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo2 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo3 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo3 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo4 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo4 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo8 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo8 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo7 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo7 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo6 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo6 As System.Windows.Forms.Label
    Friend WithEvents txtGruppo5 As System.Windows.Forms.TextBox
    Friend WithEvents lblGruppo5 As System.Windows.Forms.Label
End Class
