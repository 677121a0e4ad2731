<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configurazione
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
        Me.btnAnnulla = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtGalteroUrl = New System.Windows.Forms.TextBox
        Me.lblGalteroUrl = New System.Windows.Forms.Label
        Me.cmbLogLevel = New System.Windows.Forms.ComboBox
        Me.lblLogLevel = New System.Windows.Forms.Label
        Me.txtDBPassword = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDBUser = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDBName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDBHost = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkkeyboard = New System.Windows.Forms.CheckBox
        Me.lblShowKeyBoard = New System.Windows.Forms.Label
        Me.txtLayoutCol4 = New System.Windows.Forms.TextBox
        Me.lblCw4 = New System.Windows.Forms.Label
        Me.txtLayoutCol3 = New System.Windows.Forms.TextBox
        Me.lblCw3 = New System.Windows.Forms.Label
        Me.txtLayoutCol2 = New System.Windows.Forms.TextBox
        Me.lblCw2 = New System.Windows.Forms.Label
        Me.txtLayoutCol1 = New System.Windows.Forms.TextBox
        Me.lblCw1 = New System.Windows.Forms.Label
        Me.txtLayoutR4 = New System.Windows.Forms.TextBox
        Me.lblRh4 = New System.Windows.Forms.Label
        Me.txtLayoutR3 = New System.Windows.Forms.TextBox
        Me.lblRh3 = New System.Windows.Forms.Label
        Me.txtLayoutR2 = New System.Windows.Forms.TextBox
        Me.lblRh2 = New System.Windows.Forms.Label
        Me.txtLayoutR1 = New System.Windows.Forms.TextBox
        Me.lblRh1 = New System.Windows.Forms.Label
        Me.btnDefault = New System.Windows.Forms.Button
        Me.btnSalva = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.BackColor = System.Drawing.Color.Transparent
        Me.btnAnnulla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnulla.ForeColor = System.Drawing.Color.Black
        Me.btnAnnulla.Location = New System.Drawing.Point(138, 233)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(126, 20)
        Me.btnAnnulla.TabIndex = 0
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(400, 230)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(392, 204)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Galtero"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox1.Controls.Add(Me.txtGalteroUrl)
        Me.GroupBox1.Controls.Add(Me.lblGalteroUrl)
        Me.GroupBox1.Controls.Add(Me.cmbLogLevel)
        Me.GroupBox1.Controls.Add(Me.lblLogLevel)
        Me.GroupBox1.Controls.Add(Me.txtDBPassword)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtDBUser)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDBName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDBHost)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(386, 198)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtGalteroUrl
        '
        Me.txtGalteroUrl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGalteroUrl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGalteroUrl.Location = New System.Drawing.Point(86, 19)
        Me.txtGalteroUrl.Name = "txtGalteroUrl"
        Me.txtGalteroUrl.Size = New System.Drawing.Size(289, 21)
        Me.txtGalteroUrl.TabIndex = 11
        '
        'lblGalteroUrl
        '
        Me.lblGalteroUrl.AutoSize = True
        Me.lblGalteroUrl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGalteroUrl.Location = New System.Drawing.Point(12, 23)
        Me.lblGalteroUrl.Name = "lblGalteroUrl"
        Me.lblGalteroUrl.Size = New System.Drawing.Size(56, 13)
        Me.lblGalteroUrl.TabIndex = 10
        Me.lblGalteroUrl.Text = "Galtero url"
        '
        'cmbLogLevel
        '
        Me.cmbLogLevel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbLogLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLogLevel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLogLevel.FormattingEnabled = True
        Me.cmbLogLevel.Items.AddRange(New Object() {"Error", "Event", "Info", "Debug"})
        Me.cmbLogLevel.Location = New System.Drawing.Point(86, 46)
        Me.cmbLogLevel.Name = "cmbLogLevel"
        Me.cmbLogLevel.Size = New System.Drawing.Size(289, 21)
        Me.cmbLogLevel.TabIndex = 9
        '
        'lblLogLevel
        '
        Me.lblLogLevel.AutoSize = True
        Me.lblLogLevel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogLevel.Location = New System.Drawing.Point(11, 50)
        Me.lblLogLevel.Name = "lblLogLevel"
        Me.lblLogLevel.Size = New System.Drawing.Size(61, 13)
        Me.lblLogLevel.TabIndex = 8
        Me.lblLogLevel.Text = "Log Level"
        '
        'txtDBPassword
        '
        Me.txtDBPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDBPassword.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBPassword.Location = New System.Drawing.Point(294, 97)
        Me.txtDBPassword.Name = "txtDBPassword"
        Me.txtDBPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDBPassword.Size = New System.Drawing.Size(81, 21)
        Me.txtDBPassword.TabIndex = 7
        Me.txtDBPassword.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(198, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "DB Password"
        Me.Label4.Visible = False
        '
        'txtDBUser
        '
        Me.txtDBUser.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDBUser.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDBUser.Location = New System.Drawing.Point(294, 71)
        Me.txtDBUser.Name = "txtDBUser"
        Me.txtDBUser.Size = New System.Drawing.Size(81, 21)
        Me.txtDBUser.TabIndex = 5
        Me.txtDBUser.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(198, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DB User"
        Me.Label3.Visible = False
        '
        'txtDBName
        '
        Me.txtDBName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDBName.Location = New System.Drawing.Point(294, 45)
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.Size = New System.Drawing.Size(81, 21)
        Me.txtDBName.TabIndex = 3
        Me.txtDBName.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(220, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "DB Name"
        Me.Label2.Visible = False
        '
        'txtDBHost
        '
        Me.txtDBHost.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDBHost.Location = New System.Drawing.Point(294, 19)
        Me.txtDBHost.Name = "txtDBHost"
        Me.txtDBHost.Size = New System.Drawing.Size(81, 21)
        Me.txtDBHost.TabIndex = 1
        Me.txtDBHost.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(220, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DB Host"
        Me.Label1.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightGray
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(392, 204)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Layout"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkkeyboard)
        Me.GroupBox3.Controls.Add(Me.lblShowKeyBoard)
        Me.GroupBox3.Controls.Add(Me.txtLayoutCol4)
        Me.GroupBox3.Controls.Add(Me.lblCw4)
        Me.GroupBox3.Controls.Add(Me.txtLayoutCol3)
        Me.GroupBox3.Controls.Add(Me.lblCw3)
        Me.GroupBox3.Controls.Add(Me.txtLayoutCol2)
        Me.GroupBox3.Controls.Add(Me.lblCw2)
        Me.GroupBox3.Controls.Add(Me.txtLayoutCol1)
        Me.GroupBox3.Controls.Add(Me.lblCw1)
        Me.GroupBox3.Controls.Add(Me.txtLayoutR4)
        Me.GroupBox3.Controls.Add(Me.lblRh4)
        Me.GroupBox3.Controls.Add(Me.txtLayoutR3)
        Me.GroupBox3.Controls.Add(Me.lblRh3)
        Me.GroupBox3.Controls.Add(Me.txtLayoutR2)
        Me.GroupBox3.Controls.Add(Me.lblRh2)
        Me.GroupBox3.Controls.Add(Me.txtLayoutR1)
        Me.GroupBox3.Controls.Add(Me.lblRh1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(392, 204)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'chkkeyboard
        '
        Me.chkkeyboard.AutoSize = True
        Me.chkkeyboard.Location = New System.Drawing.Point(328, 51)
        Me.chkkeyboard.Name = "chkkeyboard"
        Me.chkkeyboard.Size = New System.Drawing.Size(15, 14)
        Me.chkkeyboard.TabIndex = 23
        Me.chkkeyboard.UseVisualStyleBackColor = True
        '
        'lblShowKeyBoard
        '
        Me.lblShowKeyBoard.AutoSize = True
        Me.lblShowKeyBoard.Location = New System.Drawing.Point(216, 49)
        Me.lblShowKeyBoard.Name = "lblShowKeyBoard"
        Me.lblShowKeyBoard.Size = New System.Drawing.Size(96, 13)
        Me.lblShowKeyBoard.TabIndex = 22
        Me.lblShowKeyBoard.Text = "Show keyboard"
        '
        'txtLayoutCol4
        '
        Me.txtLayoutCol4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutCol4.Location = New System.Drawing.Point(328, 19)
        Me.txtLayoutCol4.Name = "txtLayoutCol4"
        Me.txtLayoutCol4.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutCol4.TabIndex = 21
        Me.txtLayoutCol4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCw4
        '
        Me.lblCw4.AutoSize = True
        Me.lblCw4.Location = New System.Drawing.Point(216, 23)
        Me.lblCw4.Name = "lblCw4"
        Me.lblCw4.Size = New System.Drawing.Size(106, 13)
        Me.lblCw4.TabIndex = 20
        Me.lblCw4.Text = "Col width #4 (%)"
        '
        'txtLayoutCol3
        '
        Me.txtLayoutCol3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutCol3.Location = New System.Drawing.Point(133, 176)
        Me.txtLayoutCol3.Name = "txtLayoutCol3"
        Me.txtLayoutCol3.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutCol3.TabIndex = 19
        Me.txtLayoutCol3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCw3
        '
        Me.lblCw3.AutoSize = True
        Me.lblCw3.Location = New System.Drawing.Point(5, 179)
        Me.lblCw3.Name = "lblCw3"
        Me.lblCw3.Size = New System.Drawing.Size(106, 13)
        Me.lblCw3.TabIndex = 18
        Me.lblCw3.Text = "Col width #3 (%)"
        '
        'txtLayoutCol2
        '
        Me.txtLayoutCol2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutCol2.Location = New System.Drawing.Point(133, 149)
        Me.txtLayoutCol2.Name = "txtLayoutCol2"
        Me.txtLayoutCol2.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutCol2.TabIndex = 17
        Me.txtLayoutCol2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCw2
        '
        Me.lblCw2.AutoSize = True
        Me.lblCw2.Location = New System.Drawing.Point(5, 153)
        Me.lblCw2.Name = "lblCw2"
        Me.lblCw2.Size = New System.Drawing.Size(106, 13)
        Me.lblCw2.TabIndex = 16
        Me.lblCw2.Text = "Col width #2 (%)"
        '
        'txtLayoutCol1
        '
        Me.txtLayoutCol1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutCol1.Location = New System.Drawing.Point(133, 124)
        Me.txtLayoutCol1.Name = "txtLayoutCol1"
        Me.txtLayoutCol1.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutCol1.TabIndex = 15
        Me.txtLayoutCol1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCw1
        '
        Me.lblCw1.AutoSize = True
        Me.lblCw1.Location = New System.Drawing.Point(5, 127)
        Me.lblCw1.Name = "lblCw1"
        Me.lblCw1.Size = New System.Drawing.Size(106, 13)
        Me.lblCw1.TabIndex = 14
        Me.lblCw1.Text = "Col width #1 (%)"
        '
        'txtLayoutR4
        '
        Me.txtLayoutR4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutR4.Location = New System.Drawing.Point(133, 98)
        Me.txtLayoutR4.Name = "txtLayoutR4"
        Me.txtLayoutR4.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutR4.TabIndex = 13
        Me.txtLayoutR4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRh4
        '
        Me.lblRh4.AutoSize = True
        Me.lblRh4.Location = New System.Drawing.Point(5, 101)
        Me.lblRh4.Name = "lblRh4"
        Me.lblRh4.Size = New System.Drawing.Size(116, 13)
        Me.lblRh4.TabIndex = 12
        Me.lblRh4.Text = "Row height #4 (%)"
        '
        'txtLayoutR3
        '
        Me.txtLayoutR3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutR3.Location = New System.Drawing.Point(133, 71)
        Me.txtLayoutR3.Name = "txtLayoutR3"
        Me.txtLayoutR3.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutR3.TabIndex = 11
        Me.txtLayoutR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRh3
        '
        Me.lblRh3.AutoSize = True
        Me.lblRh3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRh3.Location = New System.Drawing.Point(5, 75)
        Me.lblRh3.Name = "lblRh3"
        Me.lblRh3.Size = New System.Drawing.Size(116, 13)
        Me.lblRh3.TabIndex = 10
        Me.lblRh3.Text = "Row height #3 (%)"
        '
        'txtLayoutR2
        '
        Me.txtLayoutR2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutR2.Location = New System.Drawing.Point(133, 45)
        Me.txtLayoutR2.Name = "txtLayoutR2"
        Me.txtLayoutR2.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutR2.TabIndex = 9
        Me.txtLayoutR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRh2
        '
        Me.lblRh2.AutoSize = True
        Me.lblRh2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRh2.Location = New System.Drawing.Point(5, 49)
        Me.lblRh2.Name = "lblRh2"
        Me.lblRh2.Size = New System.Drawing.Size(116, 13)
        Me.lblRh2.TabIndex = 8
        Me.lblRh2.Text = "Row height #2 (%)"
        '
        'txtLayoutR1
        '
        Me.txtLayoutR1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLayoutR1.Location = New System.Drawing.Point(133, 18)
        Me.txtLayoutR1.Name = "txtLayoutR1"
        Me.txtLayoutR1.Size = New System.Drawing.Size(58, 21)
        Me.txtLayoutR1.TabIndex = 7
        Me.txtLayoutR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRh1
        '
        Me.lblRh1.AutoSize = True
        Me.lblRh1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRh1.Location = New System.Drawing.Point(5, 23)
        Me.lblRh1.Name = "lblRh1"
        Me.lblRh1.Size = New System.Drawing.Size(116, 13)
        Me.lblRh1.TabIndex = 6
        Me.lblRh1.Text = "Row height #1 (%)"
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefault.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefault.ForeColor = System.Drawing.Color.Black
        Me.btnDefault.Location = New System.Drawing.Point(3, 233)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(126, 20)
        Me.btnDefault.TabIndex = 2
        Me.btnDefault.Text = "Default"
        Me.btnDefault.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSalva.BackColor = System.Drawing.Color.Transparent
        Me.btnSalva.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalva.ForeColor = System.Drawing.Color.Black
        Me.btnSalva.Location = New System.Drawing.Point(273, 233)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(126, 20)
        Me.btnSalva.TabIndex = 3
        Me.btnSalva.Text = "Salva"
        Me.btnSalva.UseVisualStyleBackColor = False
        '
        'Configurazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(402, 266)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Configurazione"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parametri"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDBHost As System.Windows.Forms.TextBox
    Friend WithEvents txtDBPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDBUser As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDBName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbLogLevel As System.Windows.Forms.ComboBox
    Friend WithEvents lblLogLevel As System.Windows.Forms.Label
    Friend WithEvents txtLayoutR4 As System.Windows.Forms.TextBox
    Friend WithEvents lblRh4 As System.Windows.Forms.Label
    Friend WithEvents txtLayoutR3 As System.Windows.Forms.TextBox
    Friend WithEvents lblRh3 As System.Windows.Forms.Label
    Friend WithEvents txtLayoutR2 As System.Windows.Forms.TextBox
    Friend WithEvents lblRh2 As System.Windows.Forms.Label
    Friend WithEvents txtLayoutR1 As System.Windows.Forms.TextBox
    Friend WithEvents lblRh1 As System.Windows.Forms.Label
    Friend WithEvents txtLayoutCol3 As System.Windows.Forms.TextBox
    Friend WithEvents lblCw3 As System.Windows.Forms.Label
    Friend WithEvents txtLayoutCol2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCw2 As System.Windows.Forms.Label
    Friend WithEvents txtLayoutCol1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCw1 As System.Windows.Forms.Label
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents txtGalteroUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblGalteroUrl As System.Windows.Forms.Label
    Friend WithEvents txtLayoutCol4 As System.Windows.Forms.TextBox
    Friend WithEvents lblCw4 As System.Windows.Forms.Label
    Friend WithEvents chkkeyboard As System.Windows.Forms.CheckBox
    Friend WithEvents lblShowKeyBoard As System.Windows.Forms.Label
End Class
