<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WDBImport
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.labTitoloWiz = New System.Windows.Forms.Label()
        Me.lblDevice = New System.Windows.Forms.Label()
        Me.cmbDevice = New System.Windows.Forms.ComboBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnSfoglia = New System.Windows.Forms.Button()
        Me.chkIngressi = New System.Windows.Forms.CheckBox()
        Me.rbTuttiGruppi = New System.Windows.Forms.RadioButton()
        Me.rbGruppiUsati = New System.Windows.Forms.RadioButton()
        Me.chkCancella = New System.Windows.Forms.CheckBox()
        Me.btFinish = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainer1.Panel1.Controls.Add(Me.labTitoloWiz)
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblDevice)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmbDevice)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblFile)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtFile)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSfoglia)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkIngressi)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rbTuttiGruppi)
        Me.SplitContainer1.Panel2.Controls.Add(Me.rbGruppiUsati)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkCancella)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btFinish)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btCancel)
        Me.SplitContainer1.Size = New System.Drawing.Size(550, 330)
        Me.SplitContainer1.SplitterDistance = 54
        Me.SplitContainer1.TabIndex = 0
        '
        'labTitoloWiz
        '
        Me.labTitoloWiz.AutoSize = True
        Me.labTitoloWiz.BackColor = System.Drawing.Color.Transparent
        Me.labTitoloWiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitoloWiz.Location = New System.Drawing.Point(12, 18)
        Me.labTitoloWiz.Name = "labTitoloWiz"
        Me.labTitoloWiz.Text = "THE Bus import wizard"
        '
        'lblDevice
        '
        Me.lblDevice.Location = New System.Drawing.Point(9, 12)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(160, 21)
        Me.lblDevice.Text = "Dispositivo di destinazione"
        '
        'cmbDevice
        '
        Me.cmbDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDevice.Location = New System.Drawing.Point(175, 9)
        Me.cmbDevice.Name = "cmbDevice"
        Me.cmbDevice.Size = New System.Drawing.Size(250, 21)
        Me.cmbDevice.TabIndex = 1
        '
        'lblFile
        '
        Me.lblFile.Location = New System.Drawing.Point(9, 42)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(160, 21)
        Me.lblFile.Text = "Seleziona file esportato"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(175, 39)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(320, 20)
        Me.txtFile.TabIndex = 2
        '
        'btnSfoglia
        '
        Me.btnSfoglia.Location = New System.Drawing.Point(501, 37)
        Me.btnSfoglia.Name = "btnSfoglia"
        Me.btnSfoglia.Size = New System.Drawing.Size(37, 23)
        Me.btnSfoglia.TabIndex = 3
        Me.btnSfoglia.Text = "..."
        '
        'chkIngressi
        '
        Me.chkIngressi.Checked = True
        Me.chkIngressi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIngressi.Location = New System.Drawing.Point(12, 75)
        Me.chkIngressi.Name = "chkIngressi"
        Me.chkIngressi.Size = New System.Drawing.Size(520, 21)
        Me.chkIngressi.TabIndex = 4
        Me.chkIngressi.Text = "Importa ingressi digitali (DI)"
        '
        'rbTuttiGruppi
        '
        Me.rbTuttiGruppi.Location = New System.Drawing.Point(12, 105)
        Me.rbTuttiGruppi.Name = "rbTuttiGruppi"
        Me.rbTuttiGruppi.Size = New System.Drawing.Size(520, 21)
        Me.rbTuttiGruppi.TabIndex = 5
        Me.rbTuttiGruppi.Text = "Importa tutti i gruppi (RICHIEDE 31 punti in licenza)"
        '
        'rbGruppiUsati
        '
        Me.rbGruppiUsati.Checked = True
        Me.rbGruppiUsati.Location = New System.Drawing.Point(12, 130)
        Me.rbGruppiUsati.Name = "rbGruppiUsati"
        Me.rbGruppiUsati.Size = New System.Drawing.Size(520, 21)
        Me.rbGruppiUsati.TabIndex = 6
        Me.rbGruppiUsati.TabStop = True
        Me.rbGruppiUsati.Text = "Importa solo i gruppi utilizzati su ingressi e uscite digitali (DI, DO)"
        '
        'chkCancella
        '
        Me.chkCancella.Location = New System.Drawing.Point(12, 160)
        Me.chkCancella.Name = "chkCancella"
        Me.chkCancella.Size = New System.Drawing.Size(520, 21)
        Me.chkCancella.TabIndex = 7
        Me.chkCancella.Text = "Elimina punti esistenti"
        '
        'btFinish
        '
        Me.btFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFinish.Location = New System.Drawing.Point(380, 235)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Size = New System.Drawing.Size(158, 23)
        Me.btFinish.TabIndex = 8
        Me.btFinish.Text = "&Start Import"
        Me.btFinish.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.Location = New System.Drawing.Point(12, 235)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(120, 23)
        Me.btCancel.TabIndex = 9
        Me.btCancel.Text = "&Close"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "XML|*.xml"
        '
        'WDBImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 330)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "WDBImport"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "THE Bus import wizard"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents labTitoloWiz As System.Windows.Forms.Label
    Friend WithEvents lblDevice As System.Windows.Forms.Label
    Friend WithEvents cmbDevice As System.Windows.Forms.ComboBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSfoglia As System.Windows.Forms.Button
    Friend WithEvents chkIngressi As System.Windows.Forms.CheckBox
    Friend WithEvents rbTuttiGruppi As System.Windows.Forms.RadioButton
    Friend WithEvents rbGruppiUsati As System.Windows.Forms.RadioButton
    Friend WithEvents chkCancella As System.Windows.Forms.CheckBox
    Friend WithEvents btFinish As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
