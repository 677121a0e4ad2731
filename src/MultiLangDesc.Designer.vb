<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiLangDesc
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labHelp = New System.Windows.Forms.Label()
        Me.txtIT = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtEN = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtES = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtRU = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDE = New System.Windows.Forms.TextBox()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btConfirm = New System.Windows.Forms.Button()
        Me.labNote = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'labHelp
        '
        Me.labHelp.AutoSize = True
        Me.labHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHelp.Location = New System.Drawing.Point(14, 9)
        Me.labHelp.Name = "labHelp"
        Me.labHelp.Size = New System.Drawing.Size(369, 15)
        Me.labHelp.TabIndex = 0
        Me.labHelp.Text = "Inserisci le descrizioni per i diversi linguaggi interessati:"
        '
        'txtIT
        '
        Me.txtIT.Location = New System.Drawing.Point(107, 51)
        Me.txtIT.Name = "txtIT"
        Me.txtIT.Size = New System.Drawing.Size(412, 21)
        Me.txtIT.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Italiano (IT)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "English (EN)"
        '
        'txtEN
        '
        Me.txtEN.Location = New System.Drawing.Point(107, 89)
        Me.txtEN.Name = "txtEN"
        Me.txtEN.Size = New System.Drawing.Size(412, 21)
        Me.txtEN.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 129)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Español (ES)"
        '
        'txtES
        '
        Me.txtES.Location = New System.Drawing.Point(107, 126)
        Me.txtES.Name = "txtES"
        Me.txtES.Size = New System.Drawing.Size(412, 21)
        Me.txtES.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 166)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Русский (RU)"
        '
        'txtRU
        '
        Me.txtRU.Location = New System.Drawing.Point(107, 163)
        Me.txtRU.Name = "txtRU"
        Me.txtRU.Size = New System.Drawing.Size(412, 21)
        Me.txtRU.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 204)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(83, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Deutsch (DE)"
        '
        'txtDE
        '
        Me.txtDE.Location = New System.Drawing.Point(107, 201)
        Me.txtDE.Name = "txtDE"
        Me.txtDE.Size = New System.Drawing.Size(412, 21)
        Me.txtDE.TabIndex = 9
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(401, 271)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(118, 34)
        Me.btCancel.TabIndex = 11
        Me.btCancel.Text = "&Cancel"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btConfirm
        '
        Me.btConfirm.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btConfirm.Location = New System.Drawing.Point(265, 271)
        Me.btConfirm.Name = "btConfirm"
        Me.btConfirm.Size = New System.Drawing.Size(118, 34)
        Me.btConfirm.TabIndex = 12
        Me.btConfirm.Text = "&OK"
        Me.btConfirm.UseVisualStyleBackColor = True
        '
        'labNote
        '
        Me.labNote.AutoSize = True
        Me.labNote.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labNote.ForeColor = System.Drawing.Color.Gray
        Me.labNote.Location = New System.Drawing.Point(17, 237)
        Me.labNote.Name = "labNote"
        Me.labNote.Size = New System.Drawing.Size(317, 13)
        Me.labNote.TabIndex = 13
        Me.labNote.Text = "Nota: in verde il campo utilizzato nella colonna 'Nome'"
        '
        'MultiLangDesc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btCancel
        Me.ClientSize = New System.Drawing.Size(565, 317)
        Me.Controls.Add(Me.labNote)
        Me.Controls.Add(Me.btConfirm)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDE)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtRU)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtES)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEN)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtIT)
        Me.Controls.Add(Me.labHelp)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MultiLangDesc"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "...descr form..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labHelp As System.Windows.Forms.Label
    Friend WithEvents txtIT As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEN As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtES As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtRU As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDE As System.Windows.Forms.TextBox
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btConfirm As System.Windows.Forms.Button
    Friend WithEvents labNote As System.Windows.Forms.Label
End Class
