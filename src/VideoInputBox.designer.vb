<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VideoInputBox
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
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtImgFileName = New System.Windows.Forms.TextBox
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.cmbCanale = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.labUser = New System.Windows.Forms.Label
        Me.labPassword = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.labRefresh = New System.Windows.Forms.Label
        Me.cmbRefresh = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.Black
        Me.btnOk.Location = New System.Drawing.Point(48, 250)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(130, 26)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(230, 250)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(130, 26)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtImgFileName
        '
        Me.txtImgFileName.Location = New System.Drawing.Point(154, 92)
        Me.txtImgFileName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtImgFileName.Name = "txtImgFileName"
        Me.txtImgFileName.Size = New System.Drawing.Size(206, 21)
        Me.txtImgFileName.TabIndex = 6
        '
        'cmbTipo
        '
        Me.cmbTipo.FormattingEnabled = True
        Me.cmbTipo.Location = New System.Drawing.Point(154, 10)
        Me.cmbTipo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(206, 21)
        Me.cmbTipo.TabIndex = 4
        '
        'cmbCanale
        '
        Me.cmbCanale.FormattingEnabled = True
        Me.cmbCanale.Location = New System.Drawing.Point(154, 52)
        Me.cmbCanale.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbCanale.Name = "cmbCanale"
        Me.cmbCanale.Size = New System.Drawing.Size(206, 21)
        Me.cmbCanale.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Tipo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 95)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Nome file"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 55)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Canale"
        '
        'labUser
        '
        Me.labUser.AutoSize = True
        Me.labUser.Location = New System.Drawing.Point(18, 135)
        Me.labUser.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labUser.Name = "labUser"
        Me.labUser.Size = New System.Drawing.Size(44, 13)
        Me.labUser.TabIndex = 9
        Me.labUser.Text = "Utente"
        '
        'labPassword
        '
        Me.labPassword.AutoSize = True
        Me.labPassword.Location = New System.Drawing.Point(18, 178)
        Me.labPassword.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labPassword.Name = "labPassword"
        Me.labPassword.Size = New System.Drawing.Size(61, 13)
        Me.labPassword.TabIndex = 10
        Me.labPassword.Text = "Password"
        '
        'txtUser
        '
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(154, 132)
        Me.txtUser.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(206, 21)
        Me.txtUser.TabIndex = 7
        '
        'txtPassword
        '
        Me.txtPassword.Enabled = False
        Me.txtPassword.Location = New System.Drawing.Point(154, 170)
        Me.txtPassword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(206, 21)
        Me.txtPassword.TabIndex = 8
        '
        'labRefresh
        '
        Me.labRefresh.AutoSize = True
        Me.labRefresh.Location = New System.Drawing.Point(18, 213)
        Me.labRefresh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labRefresh.Name = "labRefresh"
        Me.labRefresh.Size = New System.Drawing.Size(108, 13)
        Me.labRefresh.TabIndex = 11
        Me.labRefresh.Text = "Refresh (secondi)"
        '
        'cmbRefresh
        '
        Me.cmbRefresh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRefresh.FormattingEnabled = True
        Me.cmbRefresh.Items.AddRange(New Object() {"1", "0.5", "0.75", "2", "5", "10"})
        Me.cmbRefresh.Location = New System.Drawing.Point(154, 210)
        Me.cmbRefresh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmbRefresh.Name = "cmbRefresh"
        Me.cmbRefresh.Size = New System.Drawing.Size(76, 21)
        Me.cmbRefresh.TabIndex = 12
        '
        'VideoInputBox
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(406, 288)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmbRefresh)
        Me.Controls.Add(Me.labRefresh)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.labPassword)
        Me.Controls.Add(Me.labUser)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbCanale)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.txtImgFileName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "VideoInputBox"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VideoInputBox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtImgFileName As System.Windows.Forms.TextBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCanale As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents labUser As System.Windows.Forms.Label
    Friend WithEvents labPassword As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents labRefresh As System.Windows.Forms.Label
    Friend WithEvents cmbRefresh As System.Windows.Forms.ComboBox
End Class
