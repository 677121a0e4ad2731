<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZWaveConfigDevices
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
        Me.components = New System.ComponentModel.Container()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lvDevices = New System.Windows.Forms.ListView()
        Me.dgParameters = New System.Windows.Forms.DataGridView()
        Me.ParamNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CurrentValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Update = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.NewValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Size = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Send = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.dgParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(617, 383)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(13, 374)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(0, 13)
        Me.lblInfo.TabIndex = 3
        '
        'lvDevices
        '
        Me.lvDevices.FullRowSelect = True
        Me.lvDevices.Location = New System.Drawing.Point(16, 13)
        Me.lvDevices.MultiSelect = False
        Me.lvDevices.Name = "lvDevices"
        Me.lvDevices.Size = New System.Drawing.Size(676, 110)
        Me.lvDevices.TabIndex = 4
        Me.lvDevices.UseCompatibleStateImageBehavior = False
        '
        'dgParameters
        '
        Me.dgParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgParameters.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ParamNumber, Me.CurrentValue, Me.Update, Me.NewValue, Me.Size, Me.Send})
        Me.dgParameters.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgParameters.Location = New System.Drawing.Point(16, 140)
        Me.dgParameters.Name = "dgParameters"
        Me.dgParameters.Size = New System.Drawing.Size(676, 228)
        Me.dgParameters.TabIndex = 5
        '
        'ParamNumber
        '
        Me.ParamNumber.HeaderText = "ParamNumber"
        Me.ParamNumber.Name = "ParamNumber"
        '
        'CurrentValue
        '
        Me.CurrentValue.HeaderText = "CurrentValue"
        Me.CurrentValue.Name = "CurrentValue"
        Me.CurrentValue.ReadOnly = True
        '
        'Update
        '
        Me.Update.HeaderText = ""
        Me.Update.Name = "Update"
        Me.Update.Text = "Update"
        '
        'NewValue
        '
        Me.NewValue.HeaderText = "NewValue"
        Me.NewValue.Name = "NewValue"
        '
        'Size
        '
        Me.Size.HeaderText = "Size"
        Me.Size.Name = "Size"
        '
        'Send
        '
        Me.Send.HeaderText = ""
        Me.Send.Name = "Send"
        Me.Send.Text = "Send"
        '
        'ZWaveConfigDevices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 418)
        Me.Controls.Add(Me.dgParameters)
        Me.Controls.Add(Me.lvDevices)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ZWaveConfigDevices"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ZWave Config Devices"
        CType(Me.dgParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lvDevices As System.Windows.Forms.ListView
    Friend WithEvents dgParameters As System.Windows.Forms.DataGridView
    Friend WithEvents ParamNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CurrentValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Update As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents NewValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Size As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Send As System.Windows.Forms.DataGridViewButtonColumn
End Class
