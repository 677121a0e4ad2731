<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVlpWizard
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.labPasso = New System.Windows.Forms.Label
        Me.labTitoloWiz = New System.Windows.Forms.Label
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.pnlStep2 = New System.Windows.Forms.Panel
        Me.labCaricaFile = New System.Windows.Forms.Label
        Me.btVlpFileName = New System.Windows.Forms.Button
        Me.txtVlpFileName = New System.Windows.Forms.TextBox
        Me.btModificaBus = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.labTitoloPanel2 = New System.Windows.Forms.Label
        Me.pnlStep3 = New System.Windows.Forms.Panel
        Me.cbAggiornaPuntiGiaImportati = New System.Windows.Forms.CheckBox
        Me.cbImportaSoloUtilizzati = New System.Windows.Forms.CheckBox
        Me.labTitoloStep3 = New System.Windows.Forms.Label
        Me.pnlStep4 = New System.Windows.Forms.Panel
        Me.grigliaDatiPreview = New System.Windows.Forms.DataGridView
        Me.IDPUNTO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DESC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ACTION = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TYPE = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlStep1 = New System.Windows.Forms.Panel
        Me.labAssicSoftware = New System.Windows.Forms.Label
        Me.labProcImp = New System.Windows.Forms.Label
        Me.btFinish = New System.Windows.Forms.Button
        Me.btPrev = New System.Windows.Forms.Button
        Me.btNext = New System.Windows.Forms.Button
        Me.btCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.pnlStep2.SuspendLayout()
        Me.pnlStep3.SuspendLayout()
        Me.pnlStep4.SuspendLayout()
        CType(Me.grigliaDatiPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlStep1.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.labPasso)
        Me.SplitContainer1.Panel1.Controls.Add(Me.labTitoloWiz)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.LightGray
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(643, 400)
        Me.SplitContainer1.SplitterDistance = 54
        Me.SplitContainer1.TabIndex = 0
        '
        'labPasso
        '
        Me.labPasso.AutoSize = True
        Me.labPasso.BackColor = System.Drawing.Color.Transparent
        Me.labPasso.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labPasso.ForeColor = System.Drawing.Color.Black
        Me.labPasso.Location = New System.Drawing.Point(587, 24)
        Me.labPasso.Name = "labPasso"
        Me.labPasso.Size = New System.Drawing.Size(44, 20)
        Me.labPasso.TabIndex = 1
        Me.labPasso.Text = "1 / 4"
        Me.labPasso.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'labTitoloWiz
        '
        Me.labTitoloWiz.AutoSize = True
        Me.labTitoloWiz.BackColor = System.Drawing.Color.Transparent
        Me.labTitoloWiz.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitoloWiz.ForeColor = System.Drawing.Color.Black
        Me.labTitoloWiz.Location = New System.Drawing.Point(12, 18)
        Me.labTitoloWiz.Name = "labTitoloWiz"
        Me.labTitoloWiz.Size = New System.Drawing.Size(247, 26)
        Me.labTitoloWiz.TabIndex = 0
        Me.labTitoloWiz.Text = "IPerBus import wizard"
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlStep2)
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlStep3)
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlStep4)
        Me.SplitContainer2.Panel1.Controls.Add(Me.pnlStep1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.btFinish)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btPrev)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btNext)
        Me.SplitContainer2.Panel2.Controls.Add(Me.btCancel)
        Me.SplitContainer2.Size = New System.Drawing.Size(643, 342)
        Me.SplitContainer2.SplitterDistance = 292
        Me.SplitContainer2.TabIndex = 0
        '
        'pnlStep2
        '
        Me.pnlStep2.Controls.Add(Me.labCaricaFile)
        Me.pnlStep2.Controls.Add(Me.btVlpFileName)
        Me.pnlStep2.Controls.Add(Me.txtVlpFileName)
        Me.pnlStep2.Controls.Add(Me.btModificaBus)
        Me.pnlStep2.Controls.Add(Me.Label2)
        Me.pnlStep2.Controls.Add(Me.Label1)
        Me.pnlStep2.Controls.Add(Me.labTitoloPanel2)
        Me.pnlStep2.Location = New System.Drawing.Point(17, 63)
        Me.pnlStep2.Name = "pnlStep2"
        Me.pnlStep2.Size = New System.Drawing.Size(608, 191)
        Me.pnlStep2.TabIndex = 1
        '
        'labCaricaFile
        '
        Me.labCaricaFile.AutoSize = True
        Me.labCaricaFile.Location = New System.Drawing.Point(3, 148)
        Me.labCaricaFile.Name = "labCaricaFile"
        Me.labCaricaFile.Size = New System.Drawing.Size(175, 13)
        Me.labCaricaFile.TabIndex = 7
        Me.labCaricaFile.Text = "Seleziona il file del progetto IPerBus"
        '
        'btVlpFileName
        '
        Me.btVlpFileName.Location = New System.Drawing.Point(479, 163)
        Me.btVlpFileName.Name = "btVlpFileName"
        Me.btVlpFileName.Size = New System.Drawing.Size(32, 23)
        Me.btVlpFileName.TabIndex = 6
        Me.btVlpFileName.Text = "..."
        Me.btVlpFileName.UseVisualStyleBackColor = True
        '
        'txtVlpFileName
        '
        Me.txtVlpFileName.Enabled = False
        Me.txtVlpFileName.Location = New System.Drawing.Point(6, 165)
        Me.txtVlpFileName.Name = "txtVlpFileName"
        Me.txtVlpFileName.Size = New System.Drawing.Size(467, 20)
        Me.txtVlpFileName.TabIndex = 5
        '
        'btModificaBus
        '
        Me.btModificaBus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btModificaBus.ForeColor = System.Drawing.Color.DarkBlue
        Me.btModificaBus.Location = New System.Drawing.Point(3, 94)
        Me.btModificaBus.Name = "btModificaBus"
        Me.btModificaBus.Size = New System.Drawing.Size(240, 37)
        Me.btModificaBus.TabIndex = 4
        Me.btModificaBus.Text = "Procedi alla modifica BUS ..."
        Me.btModificaBus.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkRed
        Me.Label2.Location = New System.Drawing.Point(3, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(377, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Nota: non sarà possibile continuare fino alla chiusura del configuratore del bus."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(551, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Per continuare procedi alla modifica del bus, salva il progetto, chiudi il configur" & _
            "atore del bus e seleziona il file salvato"
        '
        'labTitoloPanel2
        '
        Me.labTitoloPanel2.AutoSize = True
        Me.labTitoloPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitoloPanel2.Location = New System.Drawing.Point(3, 12)
        Me.labTitoloPanel2.Name = "labTitoloPanel2"
        Me.labTitoloPanel2.Size = New System.Drawing.Size(100, 13)
        Me.labTitoloPanel2.TabIndex = 1
        Me.labTitoloPanel2.Text = "Modifica del bus"
        '
        'pnlStep3
        '
        Me.pnlStep3.Controls.Add(Me.cbAggiornaPuntiGiaImportati)
        Me.pnlStep3.Controls.Add(Me.cbImportaSoloUtilizzati)
        Me.pnlStep3.Controls.Add(Me.labTitoloStep3)
        Me.pnlStep3.Location = New System.Drawing.Point(37, 200)
        Me.pnlStep3.Name = "pnlStep3"
        Me.pnlStep3.Size = New System.Drawing.Size(453, 89)
        Me.pnlStep3.TabIndex = 2
        '
        'cbAggiornaPuntiGiaImportati
        '
        Me.cbAggiornaPuntiGiaImportati.AutoSize = True
        Me.cbAggiornaPuntiGiaImportati.Checked = True
        Me.cbAggiornaPuntiGiaImportati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAggiornaPuntiGiaImportati.Location = New System.Drawing.Point(25, 69)
        Me.cbAggiornaPuntiGiaImportati.Name = "cbAggiornaPuntiGiaImportati"
        Me.cbAggiornaPuntiGiaImportati.Size = New System.Drawing.Size(222, 17)
        Me.cbAggiornaPuntiGiaImportati.TabIndex = 4
        Me.cbAggiornaPuntiGiaImportati.Text = "Aggiorna punti importati precedentemente"
        Me.cbAggiornaPuntiGiaImportati.UseVisualStyleBackColor = True
        '
        'cbImportaSoloUtilizzati
        '
        Me.cbImportaSoloUtilizzati.AutoSize = True
        Me.cbImportaSoloUtilizzati.Checked = True
        Me.cbImportaSoloUtilizzati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbImportaSoloUtilizzati.Location = New System.Drawing.Point(25, 37)
        Me.cbImportaSoloUtilizzati.Name = "cbImportaSoloUtilizzati"
        Me.cbImportaSoloUtilizzati.Size = New System.Drawing.Size(204, 17)
        Me.cbImportaSoloUtilizzati.TabIndex = 3
        Me.cbImportaSoloUtilizzati.Text = "Importa solo ingressi e uscite utilizzate"
        Me.cbImportaSoloUtilizzati.UseVisualStyleBackColor = True
        '
        'labTitoloStep3
        '
        Me.labTitoloStep3.AutoSize = True
        Me.labTitoloStep3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitoloStep3.Location = New System.Drawing.Point(3, 11)
        Me.labTitoloStep3.Name = "labTitoloStep3"
        Me.labTitoloStep3.Size = New System.Drawing.Size(138, 13)
        Me.labTitoloStep3.TabIndex = 2
        Me.labTitoloStep3.Text = "Opzioni di importazione"
        '
        'pnlStep4
        '
        Me.pnlStep4.Controls.Add(Me.grigliaDatiPreview)
        Me.pnlStep4.Controls.Add(Me.Panel2)
        Me.pnlStep4.Location = New System.Drawing.Point(174, 34)
        Me.pnlStep4.Name = "pnlStep4"
        Me.pnlStep4.Size = New System.Drawing.Size(398, 219)
        Me.pnlStep4.TabIndex = 2
        '
        'grigliaDatiPreview
        '
        Me.grigliaDatiPreview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaDatiPreview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDPUNTO, Me.DESC, Me.ACTION, Me.TYPE})
        Me.grigliaDatiPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grigliaDatiPreview.Location = New System.Drawing.Point(0, 62)
        Me.grigliaDatiPreview.Name = "grigliaDatiPreview"
        Me.grigliaDatiPreview.Size = New System.Drawing.Size(398, 157)
        Me.grigliaDatiPreview.TabIndex = 7
        '
        'IDPUNTO
        '
        Me.IDPUNTO.DataPropertyName = "ID"
        Me.IDPUNTO.Frozen = True
        Me.IDPUNTO.HeaderText = "ID"
        Me.IDPUNTO.Name = "IDPUNTO"
        Me.IDPUNTO.ReadOnly = True
        '
        'DESC
        '
        Me.DESC.DataPropertyName = "DESCRIZIONE"
        Me.DESC.Frozen = True
        Me.DESC.HeaderText = "Descrizione"
        Me.DESC.Name = "DESC"
        Me.DESC.ReadOnly = True
        '
        'ACTION
        '
        Me.ACTION.DataPropertyName = "AZIONE"
        Me.ACTION.Frozen = True
        Me.ACTION.HeaderText = "Azione"
        Me.ACTION.Name = "ACTION"
        Me.ACTION.ReadOnly = True
        '
        'TYPE
        '
        Me.TYPE.DataPropertyName = "TIPO"
        Me.TYPE.Frozen = True
        Me.TYPE.HeaderText = "TIPO"
        Me.TYPE.Name = "TYPE"
        Me.TYPE.ReadOnly = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(398, 62)
        Me.Panel2.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Punti trovati"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Fase finale"
        '
        'pnlStep1
        '
        Me.pnlStep1.Controls.Add(Me.labAssicSoftware)
        Me.pnlStep1.Controls.Add(Me.labProcImp)
        Me.pnlStep1.Location = New System.Drawing.Point(17, 13)
        Me.pnlStep1.Name = "pnlStep1"
        Me.pnlStep1.Size = New System.Drawing.Size(442, 88)
        Me.pnlStep1.TabIndex = 0
        '
        'labAssicSoftware
        '
        Me.labAssicSoftware.AutoSize = True
        Me.labAssicSoftware.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAssicSoftware.Location = New System.Drawing.Point(3, 34)
        Me.labAssicSoftware.Name = "labAssicSoftware"
        Me.labAssicSoftware.Size = New System.Drawing.Size(424, 13)
        Me.labAssicSoftware.TabIndex = 1
        Me.labAssicSoftware.Text = "Prima di procedere assicurarsi di aver installato l'ultima versione del software " & _
            """Velbuslink"""
        '
        'labProcImp
        '
        Me.labProcImp.AutoSize = True
        Me.labProcImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labProcImp.Location = New System.Drawing.Point(3, 9)
        Me.labProcImp.Name = "labProcImp"
        Me.labProcImp.Size = New System.Drawing.Size(290, 13)
        Me.labProcImp.TabIndex = 0
        Me.labProcImp.Text = "Procedura di modifica e importazione punti Velbus"
        '
        'btFinish
        '
        Me.btFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btFinish.Location = New System.Drawing.Point(511, 11)
        Me.btFinish.Name = "btFinish"
        Me.btFinish.Size = New System.Drawing.Size(120, 23)
        Me.btFinish.TabIndex = 3
        Me.btFinish.Text = "&Finish"
        Me.btFinish.UseVisualStyleBackColor = True
        '
        'btPrev
        '
        Me.btPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPrev.Location = New System.Drawing.Point(385, 11)
        Me.btPrev.Name = "btPrev"
        Me.btPrev.Size = New System.Drawing.Size(120, 23)
        Me.btPrev.TabIndex = 2
        Me.btPrev.Text = "<< &Prev"
        Me.btPrev.UseVisualStyleBackColor = True
        '
        'btNext
        '
        Me.btNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNext.Location = New System.Drawing.Point(511, 11)
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(120, 23)
        Me.btNext.TabIndex = 1
        Me.btNext.Text = "&Next >>"
        Me.btNext.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCancel.Location = New System.Drawing.Point(12, 11)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(120, 23)
        Me.btCancel.TabIndex = 0
        Me.btCancel.Text = "&Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "|*.exe"
        '
        'FrmVlpWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 400)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmVlpWizard"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Velbus wizard"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.pnlStep2.ResumeLayout(False)
        Me.pnlStep2.PerformLayout()
        Me.pnlStep3.ResumeLayout(False)
        Me.pnlStep3.PerformLayout()
        Me.pnlStep4.ResumeLayout(False)
        CType(Me.grigliaDatiPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlStep1.ResumeLayout(False)
        Me.pnlStep1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents labTitoloWiz As System.Windows.Forms.Label
    Friend WithEvents labPasso As System.Windows.Forms.Label
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btPrev As System.Windows.Forms.Button
    Friend WithEvents btNext As System.Windows.Forms.Button
    Friend WithEvents pnlStep1 As System.Windows.Forms.Panel
    Friend WithEvents labProcImp As System.Windows.Forms.Label
    Friend WithEvents labAssicSoftware As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pnlStep2 As System.Windows.Forms.Panel
    Friend WithEvents labTitoloPanel2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbImportaSoloUtilizzati As System.Windows.Forms.CheckBox
    Friend WithEvents labTitoloStep3 As System.Windows.Forms.Label
    Friend WithEvents cbAggiornaPuntiGiaImportati As System.Windows.Forms.CheckBox
    Friend WithEvents btModificaBus As System.Windows.Forms.Button
    Friend WithEvents pnlStep4 As System.Windows.Forms.Panel
    Friend WithEvents grigliaDatiPreview As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents pnlStep3 As System.Windows.Forms.Panel
    Friend WithEvents IDPUNTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DESC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ACTION As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TYPE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btFinish As System.Windows.Forms.Button
    Friend WithEvents btVlpFileName As System.Windows.Forms.Button
    Friend WithEvents txtVlpFileName As System.Windows.Forms.TextBox
    Friend WithEvents labCaricaFile As System.Windows.Forms.Label
End Class
