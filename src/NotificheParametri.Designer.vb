<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotificheParametri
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New System.Windows.Forms.Button
        Me.groupboxEmail = New System.Windows.Forms.GroupBox
        Me.txtMAILSender = New System.Windows.Forms.TextBox
        Me.lblMailSender = New System.Windows.Forms.Label
        Me.txtMAILSMTPPort = New System.Windows.Forms.TextBox
        Me.lblMAILSMTPPort = New System.Windows.Forms.Label
        Me.cmbMAILAuthType = New System.Windows.Forms.ComboBox
        Me.lblMAILAUTH = New System.Windows.Forms.Label
        Me.txtMAILUser = New System.Windows.Forms.TextBox
        Me.lblMAILUser = New System.Windows.Forms.Label
        Me.txtMAILpwd = New System.Windows.Forms.TextBox
        Me.lblMAILSMTPpwd = New System.Windows.Forms.Label
        Me.txtMAILSMTPServer = New System.Windows.Forms.TextBox
        Me.lblMAILSMTPServer = New System.Windows.Forms.Label
        Me.groupboxSMS = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSenderNum = New System.Windows.Forms.TextBox
        Me.lblSenderNum = New System.Windows.Forms.Label
        Me.txtSMSType = New System.Windows.Forms.TextBox
        Me.lblSMSType = New System.Windows.Forms.Label
        Me.txtSMSpwd = New System.Windows.Forms.TextBox
        Me.lblSMSPwd = New System.Windows.Forms.Label
        Me.txtSMSUser = New System.Windows.Forms.TextBox
        Me.lblSMSUser = New System.Windows.Forms.Label
        Me.btCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtEngineSystem = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.groupboxEmail.SuspendLayout()
        Me.groupboxSMS.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Black
        Me.btnSave.Location = New System.Drawing.Point(296, 395)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(87, 23)
        Me.btnSave.TabIndex = 7
        Me.btnSave.Text = "OK"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'groupboxEmail
        '
        Me.groupboxEmail.Controls.Add(Me.txtMAILSender)
        Me.groupboxEmail.Controls.Add(Me.lblMailSender)
        Me.groupboxEmail.Controls.Add(Me.txtMAILSMTPPort)
        Me.groupboxEmail.Controls.Add(Me.lblMAILSMTPPort)
        Me.groupboxEmail.Controls.Add(Me.cmbMAILAuthType)
        Me.groupboxEmail.Controls.Add(Me.lblMAILAUTH)
        Me.groupboxEmail.Controls.Add(Me.txtMAILUser)
        Me.groupboxEmail.Controls.Add(Me.lblMAILUser)
        Me.groupboxEmail.Controls.Add(Me.txtMAILpwd)
        Me.groupboxEmail.Controls.Add(Me.lblMAILSMTPpwd)
        Me.groupboxEmail.Controls.Add(Me.txtMAILSMTPServer)
        Me.groupboxEmail.Controls.Add(Me.lblMAILSMTPServer)
        Me.groupboxEmail.Location = New System.Drawing.Point(12, 79)
        Me.groupboxEmail.Name = "groupboxEmail"
        Me.groupboxEmail.Size = New System.Drawing.Size(374, 170)
        Me.groupboxEmail.TabIndex = 7
        Me.groupboxEmail.TabStop = False
        Me.groupboxEmail.Text = "E-mail"
        '
        'txtMAILSender
        '
        Me.txtMAILSender.Location = New System.Drawing.Point(114, 18)
        Me.txtMAILSender.Name = "txtMAILSender"
        Me.txtMAILSender.Size = New System.Drawing.Size(254, 20)
        Me.txtMAILSender.TabIndex = 13
        '
        'lblMailSender
        '
        Me.lblMailSender.Location = New System.Drawing.Point(6, 23)
        Me.lblMailSender.Name = "lblMailSender"
        Me.lblMailSender.Size = New System.Drawing.Size(102, 19)
        Me.lblMailSender.TabIndex = 14
        Me.lblMailSender.Text = "SMTP address"
        '
        'txtMAILSMTPPort
        '
        Me.txtMAILSMTPPort.Location = New System.Drawing.Point(290, 70)
        Me.txtMAILSMTPPort.Name = "txtMAILSMTPPort"
        Me.txtMAILSMTPPort.Size = New System.Drawing.Size(78, 20)
        Me.txtMAILSMTPPort.TabIndex = 1
        Me.txtMAILSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMAILSMTPPort
        '
        Me.lblMAILSMTPPort.Location = New System.Drawing.Point(6, 76)
        Me.lblMAILSMTPPort.Name = "lblMAILSMTPPort"
        Me.lblMAILSMTPPort.Size = New System.Drawing.Size(73, 19)
        Me.lblMAILSMTPPort.TabIndex = 12
        Me.lblMAILSMTPPort.Text = "SMTP port"
        '
        'cmbMAILAuthType
        '
        Me.cmbMAILAuthType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMAILAuthType.FormattingEnabled = True
        Me.cmbMAILAuthType.Items.AddRange(New Object() {"NONE", "SSL/TLS"})
        Me.cmbMAILAuthType.Location = New System.Drawing.Point(114, 92)
        Me.cmbMAILAuthType.Name = "cmbMAILAuthType"
        Me.cmbMAILAuthType.Size = New System.Drawing.Size(254, 21)
        Me.cmbMAILAuthType.TabIndex = 2
        '
        'lblMAILAUTH
        '
        Me.lblMAILAUTH.Location = New System.Drawing.Point(8, 97)
        Me.lblMAILAUTH.Name = "lblMAILAUTH"
        Me.lblMAILAUTH.Size = New System.Drawing.Size(100, 19)
        Me.lblMAILAUTH.TabIndex = 10
        Me.lblMAILAUTH.Text = "Authentication type"
        '
        'txtMAILUser
        '
        Me.txtMAILUser.Location = New System.Drawing.Point(114, 115)
        Me.txtMAILUser.Name = "txtMAILUser"
        Me.txtMAILUser.Size = New System.Drawing.Size(254, 20)
        Me.txtMAILUser.TabIndex = 3
        '
        'lblMAILUser
        '
        Me.lblMAILUser.Location = New System.Drawing.Point(6, 119)
        Me.lblMAILUser.Name = "lblMAILUser"
        Me.lblMAILUser.Size = New System.Drawing.Size(73, 19)
        Me.lblMAILUser.TabIndex = 8
        Me.lblMAILUser.Text = "User"
        '
        'txtMAILpwd
        '
        Me.txtMAILpwd.Location = New System.Drawing.Point(114, 139)
        Me.txtMAILpwd.Name = "txtMAILpwd"
        Me.txtMAILpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMAILpwd.Size = New System.Drawing.Size(254, 20)
        Me.txtMAILpwd.TabIndex = 4
        '
        'lblMAILSMTPpwd
        '
        Me.lblMAILSMTPpwd.Location = New System.Drawing.Point(6, 142)
        Me.lblMAILSMTPpwd.Name = "lblMAILSMTPpwd"
        Me.lblMAILSMTPpwd.Size = New System.Drawing.Size(73, 19)
        Me.lblMAILSMTPpwd.TabIndex = 6
        Me.lblMAILSMTPpwd.Text = "Password"
        '
        'txtMAILSMTPServer
        '
        Me.txtMAILSMTPServer.Location = New System.Drawing.Point(114, 49)
        Me.txtMAILSMTPServer.Name = "txtMAILSMTPServer"
        Me.txtMAILSMTPServer.Size = New System.Drawing.Size(254, 20)
        Me.txtMAILSMTPServer.TabIndex = 0
        '
        'lblMAILSMTPServer
        '
        Me.lblMAILSMTPServer.Location = New System.Drawing.Point(6, 55)
        Me.lblMAILSMTPServer.Name = "lblMAILSMTPServer"
        Me.lblMAILSMTPServer.Size = New System.Drawing.Size(73, 19)
        Me.lblMAILSMTPServer.TabIndex = 4
        Me.lblMAILSMTPServer.Text = "SMTP address"
        '
        'groupboxSMS
        '
        Me.groupboxSMS.Controls.Add(Me.Label1)
        Me.groupboxSMS.Controls.Add(Me.txtSenderNum)
        Me.groupboxSMS.Controls.Add(Me.lblSenderNum)
        Me.groupboxSMS.Controls.Add(Me.txtSMSType)
        Me.groupboxSMS.Controls.Add(Me.lblSMSType)
        Me.groupboxSMS.Controls.Add(Me.txtSMSpwd)
        Me.groupboxSMS.Controls.Add(Me.lblSMSPwd)
        Me.groupboxSMS.Controls.Add(Me.txtSMSUser)
        Me.groupboxSMS.Controls.Add(Me.lblSMSUser)
        Me.groupboxSMS.Location = New System.Drawing.Point(12, 255)
        Me.groupboxSMS.Name = "groupboxSMS"
        Me.groupboxSMS.Size = New System.Drawing.Size(374, 134)
        Me.groupboxSMS.TabIndex = 8
        Me.groupboxSMS.TabStop = False
        Me.groupboxSMS.Text = "SMS"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(230, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 19)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "(eg: 39347123456)"
        '
        'txtSenderNum
        '
        Me.txtSenderNum.Location = New System.Drawing.Point(112, 98)
        Me.txtSenderNum.Name = "txtSenderNum"
        Me.txtSenderNum.Size = New System.Drawing.Size(112, 20)
        Me.txtSenderNum.TabIndex = 10
        '
        'lblSenderNum
        '
        Me.lblSenderNum.Location = New System.Drawing.Point(6, 104)
        Me.lblSenderNum.Name = "lblSenderNum"
        Me.lblSenderNum.Size = New System.Drawing.Size(100, 19)
        Me.lblSenderNum.TabIndex = 9
        Me.lblSenderNum.Text = "Sms type"
        '
        'txtSMSType
        '
        Me.txtSMSType.Location = New System.Drawing.Point(112, 72)
        Me.txtSMSType.Name = "txtSMSType"
        Me.txtSMSType.Size = New System.Drawing.Size(112, 20)
        Me.txtSMSType.TabIndex = 8
        Me.txtSMSType.Text = "send_sms_classic"
        '
        'lblSMSType
        '
        Me.lblSMSType.Location = New System.Drawing.Point(6, 78)
        Me.lblSMSType.Name = "lblSMSType"
        Me.lblSMSType.Size = New System.Drawing.Size(73, 19)
        Me.lblSMSType.TabIndex = 7
        Me.lblSMSType.Text = "Sms type"
        '
        'txtSMSpwd
        '
        Me.txtSMSpwd.Location = New System.Drawing.Point(112, 45)
        Me.txtSMSpwd.Name = "txtSMSpwd"
        Me.txtSMSpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMSpwd.Size = New System.Drawing.Size(256, 20)
        Me.txtSMSpwd.TabIndex = 6
        '
        'lblSMSPwd
        '
        Me.lblSMSPwd.Location = New System.Drawing.Point(6, 51)
        Me.lblSMSPwd.Name = "lblSMSPwd"
        Me.lblSMSPwd.Size = New System.Drawing.Size(73, 19)
        Me.lblSMSPwd.TabIndex = 2
        Me.lblSMSPwd.Text = "Password"
        '
        'txtSMSUser
        '
        Me.txtSMSUser.Location = New System.Drawing.Point(112, 19)
        Me.txtSMSUser.Name = "txtSMSUser"
        Me.txtSMSUser.Size = New System.Drawing.Size(256, 20)
        Me.txtSMSUser.TabIndex = 5
        '
        'lblSMSUser
        '
        Me.lblSMSUser.Location = New System.Drawing.Point(6, 27)
        Me.lblSMSUser.Name = "lblSMSUser"
        Me.lblSMSUser.Size = New System.Drawing.Size(73, 19)
        Me.lblSMSUser.TabIndex = 0
        Me.lblSMSUser.Text = "User"
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(215, 395)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtEngineSystem)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 60)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Generic"
        '
        'txtEngineSystem
        '
        Me.txtEngineSystem.Location = New System.Drawing.Point(114, 20)
        Me.txtEngineSystem.MaxLength = 10
        Me.txtEngineSystem.Name = "txtEngineSystem"
        Me.txtEngineSystem.Size = New System.Drawing.Size(94, 20)
        Me.txtEngineSystem.TabIndex = 15
        Me.txtEngineSystem.Text = "DOM SYSTEM"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 19)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Engine System"
        '
        'NotificheParametri
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 425)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.groupboxSMS)
        Me.Controls.Add(Me.groupboxEmail)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NotificheParametri"
        Me.ShowIcon = False
        Me.Text = "Notifiche Parametri"
        Me.groupboxEmail.ResumeLayout(False)
        Me.groupboxEmail.PerformLayout()
        Me.groupboxSMS.ResumeLayout(False)
        Me.groupboxSMS.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents groupboxEmail As System.Windows.Forms.GroupBox
    Friend WithEvents groupboxSMS As System.Windows.Forms.GroupBox
    Friend WithEvents lblSMSUser As System.Windows.Forms.Label
    Friend WithEvents txtSMSpwd As System.Windows.Forms.TextBox
    Friend WithEvents lblSMSPwd As System.Windows.Forms.Label
    Friend WithEvents txtSMSUser As System.Windows.Forms.TextBox
    Friend WithEvents txtMAILpwd As System.Windows.Forms.TextBox
    Friend WithEvents lblMAILSMTPpwd As System.Windows.Forms.Label
    Friend WithEvents txtMAILSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblMAILSMTPServer As System.Windows.Forms.Label
    Friend WithEvents cmbMAILAuthType As System.Windows.Forms.ComboBox
    Friend WithEvents lblMAILAUTH As System.Windows.Forms.Label
    Friend WithEvents txtMAILUser As System.Windows.Forms.TextBox
    Friend WithEvents lblMAILUser As System.Windows.Forms.Label
    Friend WithEvents txtMAILSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents lblMAILSMTPPort As System.Windows.Forms.Label
    Friend WithEvents txtMAILSender As System.Windows.Forms.TextBox
    Friend WithEvents lblMailSender As System.Windows.Forms.Label
    Friend WithEvents txtSMSType As System.Windows.Forms.TextBox
    Friend WithEvents lblSMSType As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSenderNum As System.Windows.Forms.TextBox
    Friend WithEvents lblSenderNum As System.Windows.Forms.Label
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEngineSystem As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
