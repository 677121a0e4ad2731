<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfoLic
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
        Me.labTitolo = New System.Windows.Forms.Label
        Me.labDrivers = New System.Windows.Forms.Label
        Me.labDriversNum = New System.Windows.Forms.Label
        Me.labAmbientiNum = New System.Windows.Forms.Label
        Me.labAmbienti = New System.Windows.Forms.Label
        Me.labTagsNum = New System.Windows.Forms.Label
        Me.labTags = New System.Windows.Forms.Label
        Me.labRoomsElNum = New System.Windows.Forms.Label
        Me.labRoomsEl = New System.Windows.Forms.Label
        Me.labMapsNum = New System.Windows.Forms.Label
        Me.labMaps = New System.Windows.Forms.Label
        Me.labUseMultimediaNum = New System.Windows.Forms.Label
        Me.labUseMultimedia = New System.Windows.Forms.Label
        Me.labUseScriptNum = New System.Windows.Forms.Label
        Me.labUseScript = New System.Windows.Forms.Label
        Me.labUseWebcamNum = New System.Windows.Forms.Label
        Me.labUseWebcam = New System.Windows.Forms.Label
        Me.labUseMapWebNum = New System.Windows.Forms.Label
        Me.labUseMapWeb = New System.Windows.Forms.Label
        Me.labAccountholderDesc = New System.Windows.Forms.Label
        Me.labAccountholder = New System.Windows.Forms.Label
        Me.labWarning = New System.Windows.Forms.Label
        Me.LabUseWeekSchedNum = New System.Windows.Forms.Label
        Me.labUseWeekSched = New System.Windows.Forms.Label
        Me.labUseDataLoggerNum = New System.Windows.Forms.Label
        Me.labUseDataLogger = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'labTitolo
        '
        Me.labTitolo.AutoSize = True
        Me.labTitolo.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTitolo.Location = New System.Drawing.Point(15, 13)
        Me.labTitolo.Name = "labTitolo"
        Me.labTitolo.Size = New System.Drawing.Size(106, 17)
        Me.labTitolo.TabIndex = 0
        Me.labTitolo.Text = "License details"
        '
        'labDrivers
        '
        Me.labDrivers.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDrivers.Location = New System.Drawing.Point(26, 44)
        Me.labDrivers.Name = "labDrivers"
        Me.labDrivers.Size = New System.Drawing.Size(151, 23)
        Me.labDrivers.TabIndex = 1
        Me.labDrivers.Text = "Drivers:"
        Me.labDrivers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labDriversNum
        '
        Me.labDriversNum.AutoSize = True
        Me.labDriversNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDriversNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labDriversNum.Location = New System.Drawing.Point(179, 45)
        Me.labDriversNum.Name = "labDriversNum"
        Me.labDriversNum.Size = New System.Drawing.Size(16, 14)
        Me.labDriversNum.TabIndex = 2
        Me.labDriversNum.Text = "0"
        Me.labDriversNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labAmbientiNum
        '
        Me.labAmbientiNum.AutoSize = True
        Me.labAmbientiNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAmbientiNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labAmbientiNum.Location = New System.Drawing.Point(179, 68)
        Me.labAmbientiNum.Name = "labAmbientiNum"
        Me.labAmbientiNum.Size = New System.Drawing.Size(16, 14)
        Me.labAmbientiNum.TabIndex = 4
        Me.labAmbientiNum.Text = "0"
        Me.labAmbientiNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labAmbienti
        '
        Me.labAmbienti.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAmbienti.Location = New System.Drawing.Point(26, 67)
        Me.labAmbienti.Name = "labAmbienti"
        Me.labAmbienti.Size = New System.Drawing.Size(151, 23)
        Me.labAmbienti.TabIndex = 3
        Me.labAmbienti.Text = "Rooms:"
        Me.labAmbienti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labTagsNum
        '
        Me.labTagsNum.AutoSize = True
        Me.labTagsNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTagsNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labTagsNum.Location = New System.Drawing.Point(179, 91)
        Me.labTagsNum.Name = "labTagsNum"
        Me.labTagsNum.Size = New System.Drawing.Size(16, 14)
        Me.labTagsNum.TabIndex = 6
        Me.labTagsNum.Text = "0"
        Me.labTagsNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labTags
        '
        Me.labTags.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTags.Location = New System.Drawing.Point(26, 90)
        Me.labTags.Name = "labTags"
        Me.labTags.Size = New System.Drawing.Size(151, 23)
        Me.labTags.TabIndex = 5
        Me.labTags.Text = "Tags:"
        Me.labTags.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labRoomsElNum
        '
        Me.labRoomsElNum.AutoSize = True
        Me.labRoomsElNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labRoomsElNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labRoomsElNum.Location = New System.Drawing.Point(179, 114)
        Me.labRoomsElNum.Name = "labRoomsElNum"
        Me.labRoomsElNum.Size = New System.Drawing.Size(16, 14)
        Me.labRoomsElNum.TabIndex = 8
        Me.labRoomsElNum.Text = "0"
        Me.labRoomsElNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labRoomsEl
        '
        Me.labRoomsEl.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labRoomsEl.Location = New System.Drawing.Point(26, 113)
        Me.labRoomsEl.Name = "labRoomsEl"
        Me.labRoomsEl.Size = New System.Drawing.Size(151, 23)
        Me.labRoomsEl.TabIndex = 7
        Me.labRoomsEl.Text = "Rooms elements:"
        Me.labRoomsEl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labMapsNum
        '
        Me.labMapsNum.AutoSize = True
        Me.labMapsNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMapsNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labMapsNum.Location = New System.Drawing.Point(179, 137)
        Me.labMapsNum.Name = "labMapsNum"
        Me.labMapsNum.Size = New System.Drawing.Size(16, 14)
        Me.labMapsNum.TabIndex = 10
        Me.labMapsNum.Text = "0"
        Me.labMapsNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labMaps
        '
        Me.labMaps.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMaps.Location = New System.Drawing.Point(26, 136)
        Me.labMaps.Name = "labMaps"
        Me.labMaps.Size = New System.Drawing.Size(151, 23)
        Me.labMaps.TabIndex = 9
        Me.labMaps.Text = "Maps:"
        Me.labMaps.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labUseMultimediaNum
        '
        Me.labUseMultimediaNum.AutoSize = True
        Me.labUseMultimediaNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseMultimediaNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labUseMultimediaNum.Location = New System.Drawing.Point(179, 160)
        Me.labUseMultimediaNum.Name = "labUseMultimediaNum"
        Me.labUseMultimediaNum.Size = New System.Drawing.Size(16, 14)
        Me.labUseMultimediaNum.TabIndex = 12
        Me.labUseMultimediaNum.Text = "0"
        Me.labUseMultimediaNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labUseMultimedia
        '
        Me.labUseMultimedia.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseMultimedia.Location = New System.Drawing.Point(26, 159)
        Me.labUseMultimedia.Name = "labUseMultimedia"
        Me.labUseMultimedia.Size = New System.Drawing.Size(151, 23)
        Me.labUseMultimedia.TabIndex = 11
        Me.labUseMultimedia.Text = "Use multimedia:"
        Me.labUseMultimedia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labUseScriptNum
        '
        Me.labUseScriptNum.AutoSize = True
        Me.labUseScriptNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseScriptNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labUseScriptNum.Location = New System.Drawing.Point(179, 183)
        Me.labUseScriptNum.Name = "labUseScriptNum"
        Me.labUseScriptNum.Size = New System.Drawing.Size(16, 14)
        Me.labUseScriptNum.TabIndex = 14
        Me.labUseScriptNum.Text = "0"
        Me.labUseScriptNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labUseScript
        '
        Me.labUseScript.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseScript.Location = New System.Drawing.Point(26, 182)
        Me.labUseScript.Name = "labUseScript"
        Me.labUseScript.Size = New System.Drawing.Size(151, 23)
        Me.labUseScript.TabIndex = 13
        Me.labUseScript.Text = "Use script:"
        Me.labUseScript.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labUseWebcamNum
        '
        Me.labUseWebcamNum.AutoSize = True
        Me.labUseWebcamNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseWebcamNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labUseWebcamNum.Location = New System.Drawing.Point(179, 206)
        Me.labUseWebcamNum.Name = "labUseWebcamNum"
        Me.labUseWebcamNum.Size = New System.Drawing.Size(16, 14)
        Me.labUseWebcamNum.TabIndex = 16
        Me.labUseWebcamNum.Text = "0"
        Me.labUseWebcamNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labUseWebcam
        '
        Me.labUseWebcam.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseWebcam.Location = New System.Drawing.Point(26, 205)
        Me.labUseWebcam.Name = "labUseWebcam"
        Me.labUseWebcam.Size = New System.Drawing.Size(151, 23)
        Me.labUseWebcam.TabIndex = 15
        Me.labUseWebcam.Text = "Use webcam:"
        Me.labUseWebcam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labUseMapWebNum
        '
        Me.labUseMapWebNum.AutoSize = True
        Me.labUseMapWebNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseMapWebNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labUseMapWebNum.Location = New System.Drawing.Point(179, 229)
        Me.labUseMapWebNum.Name = "labUseMapWebNum"
        Me.labUseMapWebNum.Size = New System.Drawing.Size(16, 14)
        Me.labUseMapWebNum.TabIndex = 18
        Me.labUseMapWebNum.Text = "0"
        Me.labUseMapWebNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labUseMapWeb
        '
        Me.labUseMapWeb.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseMapWeb.Location = New System.Drawing.Point(26, 228)
        Me.labUseMapWeb.Name = "labUseMapWeb"
        Me.labUseMapWeb.Size = New System.Drawing.Size(151, 23)
        Me.labUseMapWeb.TabIndex = 17
        Me.labUseMapWeb.Text = "Use web map:"
        Me.labUseMapWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labAccountholderDesc
        '
        Me.labAccountholderDesc.AutoSize = True
        Me.labAccountholderDesc.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAccountholderDesc.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labAccountholderDesc.Location = New System.Drawing.Point(179, 328)
        Me.labAccountholderDesc.Name = "labAccountholderDesc"
        Me.labAccountholderDesc.Size = New System.Drawing.Size(69, 14)
        Me.labAccountholderDesc.TabIndex = 20
        Me.labAccountholderDesc.Text = "Unknown"
        Me.labAccountholderDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labAccountholder
        '
        Me.labAccountholder.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAccountholder.Location = New System.Drawing.Point(26, 327)
        Me.labAccountholder.Name = "labAccountholder"
        Me.labAccountholder.Size = New System.Drawing.Size(151, 23)
        Me.labAccountholder.TabIndex = 19
        Me.labAccountholder.Text = "Account holder:"
        Me.labAccountholder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labWarning
        '
        Me.labWarning.AutoSize = True
        Me.labWarning.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWarning.ForeColor = System.Drawing.Color.Red
        Me.labWarning.Location = New System.Drawing.Point(15, 361)
        Me.labWarning.Name = "labWarning"
        Me.labWarning.Size = New System.Drawing.Size(241, 18)
        Me.labWarning.TabIndex = 21
        Me.labWarning.Text = "*** OFFLINE LICENSE ***"
        Me.labWarning.Visible = False
        '
        'LabUseWeekSchedNum
        '
        Me.LabUseWeekSchedNum.AutoSize = True
        Me.LabUseWeekSchedNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabUseWeekSchedNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabUseWeekSchedNum.Location = New System.Drawing.Point(179, 252)
        Me.LabUseWeekSchedNum.Name = "LabUseWeekSchedNum"
        Me.LabUseWeekSchedNum.Size = New System.Drawing.Size(16, 14)
        Me.LabUseWeekSchedNum.TabIndex = 23
        Me.LabUseWeekSchedNum.Text = "0"
        Me.LabUseWeekSchedNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labUseWeekSched
        '
        Me.labUseWeekSched.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseWeekSched.Location = New System.Drawing.Point(26, 251)
        Me.labUseWeekSched.Name = "labUseWeekSched"
        Me.labUseWeekSched.Size = New System.Drawing.Size(151, 23)
        Me.labUseWeekSched.TabIndex = 22
        Me.labUseWeekSched.Text = "Use Week Scheduler:"
        Me.labUseWeekSched.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'labUseDataLoggerNum
        '
        Me.labUseDataLoggerNum.AutoSize = True
        Me.labUseDataLoggerNum.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseDataLoggerNum.ForeColor = System.Drawing.Color.MidnightBlue
        Me.labUseDataLoggerNum.Location = New System.Drawing.Point(179, 275)
        Me.labUseDataLoggerNum.Name = "labUseDataLoggerNum"
        Me.labUseDataLoggerNum.Size = New System.Drawing.Size(16, 14)
        Me.labUseDataLoggerNum.TabIndex = 25
        Me.labUseDataLoggerNum.Text = "0"
        Me.labUseDataLoggerNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'labUseDataLogger
        '
        Me.labUseDataLogger.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labUseDataLogger.Location = New System.Drawing.Point(26, 274)
        Me.labUseDataLogger.Name = "labUseDataLogger"
        Me.labUseDataLogger.Size = New System.Drawing.Size(151, 23)
        Me.labUseDataLogger.TabIndex = 24
        Me.labUseDataLogger.Text = "Use Data Logger"
        Me.labUseDataLogger.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(498, 406)
        Me.Controls.Add(Me.labUseDataLoggerNum)
        Me.Controls.Add(Me.labUseDataLogger)
        Me.Controls.Add(Me.LabUseWeekSchedNum)
        Me.Controls.Add(Me.labUseWeekSched)
        Me.Controls.Add(Me.labWarning)
        Me.Controls.Add(Me.labAccountholderDesc)
        Me.Controls.Add(Me.labAccountholder)
        Me.Controls.Add(Me.labUseMapWebNum)
        Me.Controls.Add(Me.labUseMapWeb)
        Me.Controls.Add(Me.labUseWebcamNum)
        Me.Controls.Add(Me.labUseWebcam)
        Me.Controls.Add(Me.labUseScriptNum)
        Me.Controls.Add(Me.labUseScript)
        Me.Controls.Add(Me.labUseMultimediaNum)
        Me.Controls.Add(Me.labUseMultimedia)
        Me.Controls.Add(Me.labMapsNum)
        Me.Controls.Add(Me.labMaps)
        Me.Controls.Add(Me.labRoomsElNum)
        Me.Controls.Add(Me.labRoomsEl)
        Me.Controls.Add(Me.labTagsNum)
        Me.Controls.Add(Me.labTags)
        Me.Controls.Add(Me.labAmbientiNum)
        Me.Controls.Add(Me.labAmbienti)
        Me.Controls.Add(Me.labDriversNum)
        Me.Controls.Add(Me.labDrivers)
        Me.Controls.Add(Me.labTitolo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InfoLic"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Info License"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labTitolo As System.Windows.Forms.Label
    Friend WithEvents labDrivers As System.Windows.Forms.Label
    Friend WithEvents labDriversNum As System.Windows.Forms.Label
    Friend WithEvents labAmbientiNum As System.Windows.Forms.Label
    Friend WithEvents labAmbienti As System.Windows.Forms.Label
    Friend WithEvents labTagsNum As System.Windows.Forms.Label
    Friend WithEvents labTags As System.Windows.Forms.Label
    Friend WithEvents labRoomsElNum As System.Windows.Forms.Label
    Friend WithEvents labRoomsEl As System.Windows.Forms.Label
    Friend WithEvents labMapsNum As System.Windows.Forms.Label
    Friend WithEvents labMaps As System.Windows.Forms.Label
    Friend WithEvents labUseMultimediaNum As System.Windows.Forms.Label
    Friend WithEvents labUseMultimedia As System.Windows.Forms.Label
    Friend WithEvents labUseScriptNum As System.Windows.Forms.Label
    Friend WithEvents labUseScript As System.Windows.Forms.Label
    Friend WithEvents labUseWebcamNum As System.Windows.Forms.Label
    Friend WithEvents labUseWebcam As System.Windows.Forms.Label
    Friend WithEvents labUseMapWebNum As System.Windows.Forms.Label
    Friend WithEvents labUseMapWeb As System.Windows.Forms.Label
    Friend WithEvents labAccountholderDesc As System.Windows.Forms.Label
    Friend WithEvents labAccountholder As System.Windows.Forms.Label
    Friend WithEvents labWarning As System.Windows.Forms.Label
    Friend WithEvents LabUseWeekSchedNum As System.Windows.Forms.Label
    Friend WithEvents labUseWeekSched As System.Windows.Forms.Label
    Friend WithEvents labUseDataLoggerNum As System.Windows.Forms.Label
    Friend WithEvents labUseDataLogger As System.Windows.Forms.Label
End Class
