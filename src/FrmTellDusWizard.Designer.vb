<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTellDusWizard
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.labTitoloWiz = New System.Windows.Forms.Label()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.lblTesto2 = New System.Windows.Forms.Label()
        Me.lblTesto1 = New System.Windows.Forms.Label()
        Me.btFinish = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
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
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.SplitContainer1.Panel1.Controls.Add(Me.labTitoloWiz)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(550, 314)
        Me.SplitContainer1.SplitterDistance = 54
        Me.SplitContainer1.TabIndex = 1
        '
        'labTitoloWiz
        '
        Me.labTitoloWiz.AutoSize = True
        Me.labTitoloWiz.BackColor = System.Drawing.Color.Transparent
        Me.labTitoloWiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitoloWiz.ForeColor = System.Drawing.Color.Black
        Me.labTitoloWiz.Location = New System.Drawing.Point(12, 18)
        Me.labTitoloWiz.Name = "labTitoloWiz"
        Me.labTitoloWiz.Size = New System.Drawing.Size(238, 26)
        Me.labTitoloWiz.TabIndex = 0
        Me.labTitoloWiz.Text = "Telldus import wizard"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblTesto2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblTesto1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.btFinish)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btCancel)
        Me.SplitContainer2.Size = New System.Drawing.Size(550, 256)
        Me.SplitContainer2.SplitterDistance = 190
        Me.SplitContainer2.TabIndex = 0
        '
        'lblTesto2
        '
        Me.lblTesto2.Location = New System.Drawing.Point(9, 33)
        Me.lblTesto2.Name = "lblTesto2"
        Me.lblTesto2.Size = New System.Drawing.Size(529, 24)
        Me.lblTesto2.TabIndex = 1
        Me.lblTesto2.Text = "Per importare è necessario che sul PC sia installato il software di configurazione" & _
            " Telldus"
        '
        'lblTesto1
        '
        Me.lblTesto1.Location = New System.Drawing.Point(9, 9)
        Me.lblTesto1.Name = "lblTesto1"
        Me.lblTesto1.Size = New System.Drawing.Size(529, 24)
        Me.lblTesto1.TabIndex = 0
        Me.lblTesto1.Text = "La procedura cancellarà i dati presenti relativi a dispositivi Telldus."
        '
        'btFinish
        '
        Me.btFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFinish.Location = New System.Drawing.Point(364, 9)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Size = New System.Drawing.Size(158, 23)
        Me.btFinish.TabIndex = 3
        Me.btFinish.Text = "&Start Import"
        Me.btFinish.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.Location = New System.Drawing.Point(12, 11)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(120, 23)
        Me.btCancel.TabIndex = 0
        Me.btCancel.Text = "&Close"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "XML|*.xml"
        '
        'FrmTellDusWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 314)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FrmTellDusWizard"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Telldu import Wizard"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents labTitoloWiz As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents btFinish As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblTesto2 As System.Windows.Forms.Label
    Friend WithEvents lblTesto1 As System.Windows.Forms.Label
End Class
