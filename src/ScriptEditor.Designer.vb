<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScriptEditor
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScriptEditor))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListConfig = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ImageListStandardButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbScript = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkEsegui = New System.Windows.Forms.CheckBox
        Me.Scintilla = New ScintillaNET.Scintilla
        CType(Me.Scintilla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'ImageListConfig
        '
        Me.ImageListConfig.ImageStream = CType(resources.GetObject("ImageListConfig.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListConfig.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListConfig.Images.SetKeyName(0, "")
        Me.ImageListConfig.Images.SetKeyName(1, "")
        Me.ImageListConfig.Images.SetKeyName(2, "")
        Me.ImageListConfig.Images.SetKeyName(3, "")
        Me.ImageListConfig.Images.SetKeyName(4, "")
        Me.ImageListConfig.Images.SetKeyName(5, "")
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4, Me.ToolBarButton5, Me.ToolBarButton6})
        Me.ToolBar.Divider = False
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageListStandardButtons
        Me.ToolBar.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.Size = New System.Drawing.Size(697, 26)
        Me.ToolBar.TabIndex = 53
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Tag = "NUOVO"
        Me.ToolBarButton1.ToolTipText = "NUOVO"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 1
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Tag = "SALVA"
        Me.ToolBarButton2.ToolTipText = "Salva dati"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 2
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Tag = "ANNULLA"
        Me.ToolBarButton3.ToolTipText = "Annulla modifiche"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Tag = "ELIMINA"
        Me.ToolBarButton4.ToolTipText = "Elimina tags"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Name = "ToolBarButton5"
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.ImageIndex = 4
        Me.ToolBarButton6.Name = "ToolBarButton6"
        Me.ToolBarButton6.Tag = "ESCI"
        Me.ToolBarButton6.ToolTipText = "Chiudi"
        '
        'ImageListStandardButtons
        '
        Me.ImageListStandardButtons.ImageStream = CType(resources.GetObject("ImageListStandardButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListStandardButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListStandardButtons.Images.SetKeyName(0, "page_add.png")
        Me.ImageListStandardButtons.Images.SetKeyName(1, "disk.png")
        Me.ImageListStandardButtons.Images.SetKeyName(2, "arrow_undo.png")
        Me.ImageListStandardButtons.Images.SetKeyName(3, "cancel.png")
        Me.ImageListStandardButtons.Images.SetKeyName(4, "door_out.png")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-1, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Script"
        '
        'cmbScript
        '
        Me.cmbScript.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbScript.FormattingEnabled = True
        Me.cmbScript.Location = New System.Drawing.Point(39, 37)
        Me.cmbScript.Name = "cmbScript"
        Me.cmbScript.Size = New System.Drawing.Size(271, 21)
        Me.cmbScript.TabIndex = 55
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(316, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Esegui all'avvio"
        '
        'chkEsegui
        '
        Me.chkEsegui.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkEsegui.AutoSize = True
        Me.chkEsegui.Location = New System.Drawing.Point(404, 42)
        Me.chkEsegui.Name = "chkEsegui"
        Me.chkEsegui.Size = New System.Drawing.Size(15, 14)
        Me.chkEsegui.TabIndex = 59
        Me.chkEsegui.UseVisualStyleBackColor = True
        '
        'Scintilla
        '
        Me.Scintilla.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Scintilla.AutoComplete.AutoHide = False
        Me.Scintilla.AutoComplete.AutomaticLengthEntered = False
        Me.Scintilla.AutoComplete.ListString = ""
        Me.Scintilla.ConfigurationManager.Language = "lua"
        Me.Scintilla.Indentation.ShowGuides = True
        Me.Scintilla.Indentation.SmartIndentType = ScintillaNET.SmartIndent.Simple
        Me.Scintilla.Lexing.Lexer = ScintillaNET.Lexer.Lua
        Me.Scintilla.Lexing.LexerName = "lua"
        Me.Scintilla.Lexing.LineCommentPrefix = ""
        Me.Scintilla.Lexing.StreamCommentPrefix = ""
        Me.Scintilla.Lexing.StreamCommentSufix = ""
        Me.Scintilla.Location = New System.Drawing.Point(2, 64)
        Me.Scintilla.MinimumSize = New System.Drawing.Size(600, 200)
        Me.Scintilla.Name = "Scintilla"
        Me.Scintilla.Size = New System.Drawing.Size(700, 350)
        Me.Scintilla.TabIndex = 60
        '
        'ScriptEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 411)
        Me.Controls.Add(Me.Scintilla)
        Me.Controls.Add(Me.chkEsegui)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbScript)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ToolBar)
        Me.Name = "ScriptEditor"
        Me.Text = "ScriptEditor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Scintilla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ImageListConfig As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbScript As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEsegui As System.Windows.Forms.CheckBox
    Friend WithEvents Scintilla As ScintillaNET.Scintilla
    Friend WithEvents ImageListStandardButtons As System.Windows.Forms.ImageList
End Class
