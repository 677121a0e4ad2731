<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KnxIndirizzi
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
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblStato = New System.Windows.Forms.Label()
        Me.lblComando = New System.Windows.Forms.Label()
        Me.gb1 = New System.Windows.Forms.GroupBox()
        Me.pnlAuto2M = New System.Windows.Forms.Panel()
        Me.txtAuto2M_ScendeStato = New System.Windows.Forms.TextBox()
        Me.lblAuto2m_Scende = New System.Windows.Forms.Label()
        Me.txtAuto2M_ScendeComando = New System.Windows.Forms.TextBox()
        Me.txtAuto2M_SaleStato = New System.Windows.Forms.TextBox()
        Me.lblAuto2m_Sale = New System.Windows.Forms.Label()
        Me.txtAuto2M_SaleComando = New System.Windows.Forms.TextBox()
        Me.pnlLuce = New System.Windows.Forms.Panel()
        Me.txtLuceONOFFStato = New System.Windows.Forms.TextBox()
        Me.lblLuceONOFF = New System.Windows.Forms.Label()
        Me.txtLuceONOFFComando = New System.Windows.Forms.TextBox()
        Me.pnlAuto = New System.Windows.Forms.Panel()
        Me.txtAutoSTOPStato = New System.Windows.Forms.TextBox()
        Me.lblAutoStop = New System.Windows.Forms.Label()
        Me.txtAutoSTOPComando = New System.Windows.Forms.TextBox()
        Me.txtAutoSUGIUStato = New System.Windows.Forms.TextBox()
        Me.lblAutoSuGiu = New System.Windows.Forms.Label()
        Me.txtAutoSUGIUComando = New System.Windows.Forms.TextBox()
        Me.pnlDimmer = New System.Windows.Forms.Panel()
        Me.txtDimmerEventoDimmerStato = New System.Windows.Forms.TextBox()
        Me.lblDimmerEventoDimmer = New System.Windows.Forms.Label()
        Me.txtDimmerValoreStato = New System.Windows.Forms.TextBox()
        Me.lblDimmerValore = New System.Windows.Forms.Label()
        Me.txtDimmerValoreComando = New System.Windows.Forms.TextBox()
        Me.txtDimmerONOFFStato = New System.Windows.Forms.TextBox()
        Me.lblDimmerONOFF = New System.Windows.Forms.Label()
        Me.txtDimmerONOFFComando = New System.Windows.Forms.TextBox()
        Me.gb1.SuspendLayout()
        Me.pnlAuto2M.SuspendLayout()
        Me.pnlLuce.SuspendLayout()
        Me.pnlAuto.SuspendLayout()
        Me.pnlDimmer.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.Black
        Me.btnOk.Location = New System.Drawing.Point(42, 234)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(101, 26)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(206, 234)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 26)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Annulla"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblStato
        '
        Me.lblStato.Location = New System.Drawing.Point(245, 3)
        Me.lblStato.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStato.Name = "lblStato"
        Me.lblStato.Size = New System.Drawing.Size(82, 13)
        Me.lblStato.TabIndex = 7
        Me.lblStato.Text = "Stato"
        Me.lblStato.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblComando
        '
        Me.lblComando.Location = New System.Drawing.Point(157, 3)
        Me.lblComando.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblComando.Name = "lblComando"
        Me.lblComando.Size = New System.Drawing.Size(81, 13)
        Me.lblComando.TabIndex = 6
        Me.lblComando.Text = "Comando"
        Me.lblComando.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gb1
        '
        Me.gb1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gb1.Controls.Add(Me.pnlDimmer)
        Me.gb1.Controls.Add(Me.pnlLuce)
        Me.gb1.Controls.Add(Me.pnlAuto)
        Me.gb1.Controls.Add(Me.pnlAuto2M)
        Me.gb1.Location = New System.Drawing.Point(6, 15)
        Me.gb1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gb1.Name = "gb1"
        Me.gb1.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gb1.Size = New System.Drawing.Size(330, 209)
        Me.gb1.TabIndex = 5
        Me.gb1.TabStop = False
        '
        'pnlAuto2M
        '
        Me.pnlAuto2M.Controls.Add(Me.txtAuto2M_ScendeStato)
        Me.pnlAuto2M.Controls.Add(Me.lblAuto2m_Scende)
        Me.pnlAuto2M.Controls.Add(Me.txtAuto2M_ScendeComando)
        Me.pnlAuto2M.Controls.Add(Me.txtAuto2M_SaleStato)
        Me.pnlAuto2M.Controls.Add(Me.lblAuto2m_Sale)
        Me.pnlAuto2M.Controls.Add(Me.txtAuto2M_SaleComando)
        Me.pnlAuto2M.Location = New System.Drawing.Point(4, 57)
        Me.pnlAuto2M.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlAuto2M.Name = "pnlAuto2M"
        Me.pnlAuto2M.Size = New System.Drawing.Size(323, 71)
        Me.pnlAuto2M.TabIndex = 11
        '
        'txtAuto2M_ScendeStato
        '
        Me.txtAuto2M_ScendeStato.Location = New System.Drawing.Point(233, 33)
        Me.txtAuto2M_ScendeStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAuto2M_ScendeStato.Name = "txtAuto2M_ScendeStato"
        Me.txtAuto2M_ScendeStato.Size = New System.Drawing.Size(84, 21)
        Me.txtAuto2M_ScendeStato.TabIndex = 8
        Me.txtAuto2M_ScendeStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAuto2m_Scende
        '
        Me.lblAuto2m_Scende.Location = New System.Drawing.Point(6, 37)
        Me.lblAuto2m_Scende.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAuto2m_Scende.Name = "lblAuto2m_Scende"
        Me.lblAuto2m_Scende.Size = New System.Drawing.Size(130, 17)
        Me.lblAuto2m_Scende.TabIndex = 7
        Me.lblAuto2m_Scende.Text = "Chiude/Giù"
        '
        'txtAuto2M_ScendeComando
        '
        Me.txtAuto2M_ScendeComando.Location = New System.Drawing.Point(143, 33)
        Me.txtAuto2M_ScendeComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAuto2M_ScendeComando.Name = "txtAuto2M_ScendeComando"
        Me.txtAuto2M_ScendeComando.Size = New System.Drawing.Size(84, 21)
        Me.txtAuto2M_ScendeComando.TabIndex = 6
        Me.txtAuto2M_ScendeComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAuto2M_SaleStato
        '
        Me.txtAuto2M_SaleStato.Location = New System.Drawing.Point(234, 5)
        Me.txtAuto2M_SaleStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAuto2M_SaleStato.Name = "txtAuto2M_SaleStato"
        Me.txtAuto2M_SaleStato.Size = New System.Drawing.Size(84, 21)
        Me.txtAuto2M_SaleStato.TabIndex = 5
        Me.txtAuto2M_SaleStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAuto2m_Sale
        '
        Me.lblAuto2m_Sale.Location = New System.Drawing.Point(7, 9)
        Me.lblAuto2m_Sale.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAuto2m_Sale.Name = "lblAuto2m_Sale"
        Me.lblAuto2m_Sale.Size = New System.Drawing.Size(130, 17)
        Me.lblAuto2m_Sale.TabIndex = 4
        Me.lblAuto2m_Sale.Text = "Apre/Su"
        '
        'txtAuto2M_SaleComando
        '
        Me.txtAuto2M_SaleComando.Location = New System.Drawing.Point(144, 5)
        Me.txtAuto2M_SaleComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAuto2M_SaleComando.Name = "txtAuto2M_SaleComando"
        Me.txtAuto2M_SaleComando.Size = New System.Drawing.Size(84, 21)
        Me.txtAuto2M_SaleComando.TabIndex = 3
        Me.txtAuto2M_SaleComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlLuce
        '
        Me.pnlLuce.Controls.Add(Me.txtLuceONOFFStato)
        Me.pnlLuce.Controls.Add(Me.lblLuceONOFF)
        Me.pnlLuce.Controls.Add(Me.txtLuceONOFFComando)
        Me.pnlLuce.Location = New System.Drawing.Point(4, 154)
        Me.pnlLuce.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlLuce.Name = "pnlLuce"
        Me.pnlLuce.Size = New System.Drawing.Size(323, 48)
        Me.pnlLuce.TabIndex = 3
        '
        'txtLuceONOFFStato
        '
        Me.txtLuceONOFFStato.Location = New System.Drawing.Point(234, 5)
        Me.txtLuceONOFFStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLuceONOFFStato.Name = "txtLuceONOFFStato"
        Me.txtLuceONOFFStato.Size = New System.Drawing.Size(84, 21)
        Me.txtLuceONOFFStato.TabIndex = 5
        Me.txtLuceONOFFStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLuceONOFF
        '
        Me.lblLuceONOFF.Location = New System.Drawing.Point(7, 9)
        Me.lblLuceONOFF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLuceONOFF.Name = "lblLuceONOFF"
        Me.lblLuceONOFF.Size = New System.Drawing.Size(130, 17)
        Me.lblLuceONOFF.TabIndex = 4
        Me.lblLuceONOFF.Text = "ON-OFF"
        '
        'txtLuceONOFFComando
        '
        Me.txtLuceONOFFComando.Location = New System.Drawing.Point(144, 5)
        Me.txtLuceONOFFComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtLuceONOFFComando.Name = "txtLuceONOFFComando"
        Me.txtLuceONOFFComando.Size = New System.Drawing.Size(84, 21)
        Me.txtLuceONOFFComando.TabIndex = 3
        Me.txtLuceONOFFComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlAuto
        '
        Me.pnlAuto.Controls.Add(Me.txtAutoSTOPStato)
        Me.pnlAuto.Controls.Add(Me.lblAutoStop)
        Me.pnlAuto.Controls.Add(Me.txtAutoSTOPComando)
        Me.pnlAuto.Controls.Add(Me.txtAutoSUGIUStato)
        Me.pnlAuto.Controls.Add(Me.lblAutoSuGiu)
        Me.pnlAuto.Controls.Add(Me.txtAutoSUGIUComando)
        Me.pnlAuto.Location = New System.Drawing.Point(4, 48)
        Me.pnlAuto.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlAuto.Name = "pnlAuto"
        Me.pnlAuto.Size = New System.Drawing.Size(323, 77)
        Me.pnlAuto.TabIndex = 10
        '
        'txtAutoSTOPStato
        '
        Me.txtAutoSTOPStato.Location = New System.Drawing.Point(234, 30)
        Me.txtAutoSTOPStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAutoSTOPStato.Name = "txtAutoSTOPStato"
        Me.txtAutoSTOPStato.Size = New System.Drawing.Size(84, 21)
        Me.txtAutoSTOPStato.TabIndex = 8
        Me.txtAutoSTOPStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAutoStop
        '
        Me.lblAutoStop.Location = New System.Drawing.Point(6, 34)
        Me.lblAutoStop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAutoStop.Name = "lblAutoStop"
        Me.lblAutoStop.Size = New System.Drawing.Size(130, 17)
        Me.lblAutoStop.TabIndex = 7
        Me.lblAutoStop.Text = "Stop"
        '
        'txtAutoSTOPComando
        '
        Me.txtAutoSTOPComando.Location = New System.Drawing.Point(143, 30)
        Me.txtAutoSTOPComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAutoSTOPComando.Name = "txtAutoSTOPComando"
        Me.txtAutoSTOPComando.Size = New System.Drawing.Size(84, 21)
        Me.txtAutoSTOPComando.TabIndex = 6
        Me.txtAutoSTOPComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAutoSUGIUStato
        '
        Me.txtAutoSUGIUStato.Location = New System.Drawing.Point(234, 5)
        Me.txtAutoSUGIUStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAutoSUGIUStato.Name = "txtAutoSUGIUStato"
        Me.txtAutoSUGIUStato.Size = New System.Drawing.Size(84, 21)
        Me.txtAutoSUGIUStato.TabIndex = 5
        Me.txtAutoSUGIUStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAutoSuGiu
        '
        Me.lblAutoSuGiu.Location = New System.Drawing.Point(7, 9)
        Me.lblAutoSuGiu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAutoSuGiu.Name = "lblAutoSuGiu"
        Me.lblAutoSuGiu.Size = New System.Drawing.Size(130, 17)
        Me.lblAutoSuGiu.TabIndex = 4
        Me.lblAutoSuGiu.Text = "Su/Giu"
        '
        'txtAutoSUGIUComando
        '
        Me.txtAutoSUGIUComando.Location = New System.Drawing.Point(143, 5)
        Me.txtAutoSUGIUComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtAutoSUGIUComando.Name = "txtAutoSUGIUComando"
        Me.txtAutoSUGIUComando.Size = New System.Drawing.Size(84, 21)
        Me.txtAutoSUGIUComando.TabIndex = 3
        Me.txtAutoSUGIUComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlDimmer
        '
        Me.pnlDimmer.Controls.Add(Me.txtDimmerEventoDimmerStato)
        Me.pnlDimmer.Controls.Add(Me.lblDimmerEventoDimmer)
        Me.pnlDimmer.Controls.Add(Me.txtDimmerValoreStato)
        Me.pnlDimmer.Controls.Add(Me.lblDimmerValore)
        Me.pnlDimmer.Controls.Add(Me.txtDimmerValoreComando)
        Me.pnlDimmer.Controls.Add(Me.txtDimmerONOFFStato)
        Me.pnlDimmer.Controls.Add(Me.lblDimmerONOFF)
        Me.pnlDimmer.Controls.Add(Me.txtDimmerONOFFComando)
        Me.pnlDimmer.Location = New System.Drawing.Point(4, 103)
        Me.pnlDimmer.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlDimmer.Name = "pnlDimmer"
        Me.pnlDimmer.Size = New System.Drawing.Size(323, 103)
        Me.pnlDimmer.TabIndex = 4
        '
        'txtDimmerEventoDimmerStato
        '
        Me.txtDimmerEventoDimmerStato.Location = New System.Drawing.Point(234, 56)
        Me.txtDimmerEventoDimmerStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDimmerEventoDimmerStato.Name = "txtDimmerEventoDimmerStato"
        Me.txtDimmerEventoDimmerStato.Size = New System.Drawing.Size(84, 21)
        Me.txtDimmerEventoDimmerStato.TabIndex = 11
        Me.txtDimmerEventoDimmerStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDimmerEventoDimmer
        '
        Me.lblDimmerEventoDimmer.Location = New System.Drawing.Point(6, 60)
        Me.lblDimmerEventoDimmer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDimmerEventoDimmer.Name = "lblDimmerEventoDimmer"
        Me.lblDimmerEventoDimmer.Size = New System.Drawing.Size(130, 17)
        Me.lblDimmerEventoDimmer.TabIndex = 10
        Me.lblDimmerEventoDimmer.Text = "Evento dimmeraggio"
        '
        'txtDimmerValoreStato
        '
        Me.txtDimmerValoreStato.Location = New System.Drawing.Point(234, 30)
        Me.txtDimmerValoreStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDimmerValoreStato.Name = "txtDimmerValoreStato"
        Me.txtDimmerValoreStato.Size = New System.Drawing.Size(84, 21)
        Me.txtDimmerValoreStato.TabIndex = 8
        Me.txtDimmerValoreStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDimmerValore
        '
        Me.lblDimmerValore.Location = New System.Drawing.Point(6, 34)
        Me.lblDimmerValore.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDimmerValore.Name = "lblDimmerValore"
        Me.lblDimmerValore.Size = New System.Drawing.Size(130, 17)
        Me.lblDimmerValore.TabIndex = 7
        Me.lblDimmerValore.Text = "Valore %"
        '
        'txtDimmerValoreComando
        '
        Me.txtDimmerValoreComando.Location = New System.Drawing.Point(144, 30)
        Me.txtDimmerValoreComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDimmerValoreComando.Name = "txtDimmerValoreComando"
        Me.txtDimmerValoreComando.Size = New System.Drawing.Size(84, 21)
        Me.txtDimmerValoreComando.TabIndex = 6
        Me.txtDimmerValoreComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDimmerONOFFStato
        '
        Me.txtDimmerONOFFStato.Location = New System.Drawing.Point(234, 5)
        Me.txtDimmerONOFFStato.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDimmerONOFFStato.Name = "txtDimmerONOFFStato"
        Me.txtDimmerONOFFStato.Size = New System.Drawing.Size(84, 21)
        Me.txtDimmerONOFFStato.TabIndex = 5
        Me.txtDimmerONOFFStato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDimmerONOFF
        '
        Me.lblDimmerONOFF.Location = New System.Drawing.Point(7, 9)
        Me.lblDimmerONOFF.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDimmerONOFF.Name = "lblDimmerONOFF"
        Me.lblDimmerONOFF.Size = New System.Drawing.Size(130, 17)
        Me.lblDimmerONOFF.TabIndex = 4
        Me.lblDimmerONOFF.Text = "On/Off"
        '
        'txtDimmerONOFFComando
        '
        Me.txtDimmerONOFFComando.Location = New System.Drawing.Point(144, 5)
        Me.txtDimmerONOFFComando.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDimmerONOFFComando.Name = "txtDimmerONOFFComando"
        Me.txtDimmerONOFFComando.Size = New System.Drawing.Size(84, 21)
        Me.txtDimmerONOFFComando.TabIndex = 3
        Me.txtDimmerONOFFComando.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'KnxIndirizzi
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(340, 266)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStato)
        Me.Controls.Add(Me.lblComando)
        Me.Controls.Add(Me.gb1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "KnxIndirizzi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Indirizzo []"
        Me.gb1.ResumeLayout(False)
        Me.pnlAuto2M.ResumeLayout(False)
        Me.pnlAuto2M.PerformLayout()
        Me.pnlLuce.ResumeLayout(False)
        Me.pnlLuce.PerformLayout()
        Me.pnlAuto.ResumeLayout(False)
        Me.pnlAuto.PerformLayout()
        Me.pnlDimmer.ResumeLayout(False)
        Me.pnlDimmer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblStato As System.Windows.Forms.Label
    Friend WithEvents lblComando As System.Windows.Forms.Label
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDimmer As System.Windows.Forms.Panel
    Friend WithEvents txtDimmerONOFFStato As System.Windows.Forms.TextBox
    Friend WithEvents lblDimmerONOFF As System.Windows.Forms.Label
    Friend WithEvents txtDimmerONOFFComando As System.Windows.Forms.TextBox
    Friend WithEvents pnlLuce As System.Windows.Forms.Panel
    Friend WithEvents txtLuceONOFFStato As System.Windows.Forms.TextBox
    Friend WithEvents lblLuceONOFF As System.Windows.Forms.Label
    Friend WithEvents txtLuceONOFFComando As System.Windows.Forms.TextBox
    Friend WithEvents txtDimmerValoreStato As System.Windows.Forms.TextBox
    Friend WithEvents lblDimmerValore As System.Windows.Forms.Label
    Friend WithEvents txtDimmerValoreComando As System.Windows.Forms.TextBox
    Friend WithEvents txtDimmerEventoDimmerStato As System.Windows.Forms.TextBox
    Friend WithEvents lblDimmerEventoDimmer As System.Windows.Forms.Label
    Friend WithEvents pnlAuto As System.Windows.Forms.Panel
    Friend WithEvents txtAutoSTOPStato As System.Windows.Forms.TextBox
    Friend WithEvents lblAutoStop As System.Windows.Forms.Label
    Friend WithEvents txtAutoSTOPComando As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoSUGIUStato As System.Windows.Forms.TextBox
    Friend WithEvents lblAutoSuGiu As System.Windows.Forms.Label
    Friend WithEvents txtAutoSUGIUComando As System.Windows.Forms.TextBox
    Friend WithEvents pnlAuto2M As System.Windows.Forms.Panel
    Friend WithEvents txtAuto2M_SaleStato As System.Windows.Forms.TextBox
    Friend WithEvents lblAuto2m_Sale As System.Windows.Forms.Label
    Friend WithEvents txtAuto2M_SaleComando As System.Windows.Forms.TextBox
    Friend WithEvents txtAuto2M_ScendeStato As System.Windows.Forms.TextBox
    Friend WithEvents lblAuto2m_Scende As System.Windows.Forms.Label
    Friend WithEvents txtAuto2M_ScendeComando As System.Windows.Forms.TextBox
End Class
