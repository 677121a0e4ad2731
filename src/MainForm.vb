' Declares the main window's menu, toolbar, status-bar and tooltip controls as designer fields,
' plus a few module-level fields and constants. The class is partial, so the rest of MainForm's
' code lives in other parts of the same class. Control fields are declared WithEvents, so handler
' methods in those parts can bind to them through Handles clauses. Dispose is the only method
' here: it releases the designer's component container and then the form itself.
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports DBEngine.BaseTypes
Imports ScintillaNET
Imports ScintillaNET_FindReplaceDialog
Imports System.Management
Imports FirebirdSql.Data.FirebirdClient
Imports System.Diagnostics.Process



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field rebinds its Handles-clause handlers whenever a new control is
    ''' assigned, so replacing one of these controls at run time moves its event wiring with it.
    ''' Friend makes the fields reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeIconsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CascadeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents NewToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents OpenToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DriverToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PLCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PuntiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its name, this field is typed as a ToolStripSeparator, not a ToolStripMenuItem, so
    ''' it has no Click behaviour of its own.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AmbientiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformazioniLicenzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SimpleHomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TelldusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents THEBusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' From here on, the fields use the short ToolStripMenuItem type name, which resolves through
    ''' the System.Windows.Forms import. The type is the same as in the fully qualified declarations
    ''' above.
    ''' </summary>
    Friend WithEvents DumpTagsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoadTagsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ViewInBrowserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents SelectBrowserToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuUsers As ToolStripMenuItem

#Region "Variabili module level"


    ''' <summary>
    ''' As an Integer field, this starts at 0 when the form is created.
    ''' </summary>
    Private m_ChildFormNumber As Integer

    ''' <summary>
    ''' This holds a Process reference and is Nothing until code elsewhere in the class assigns it,
    ''' so any use must allow for that.
    ''' </summary>
    Private HandleOVPNProcess As Process


    ''' <summary>
    ''' DUMPSIG, DUMPVER and DUMPSEP are compile-time constants. Editing one changes the text at
    ''' every place in the class that uses it.
    ''' </summary>
    Private Const DUMPSIG As String = "GALTERO TAG DUMP"
    Private Const DUMPVER As String = "VER 1.1"
    ''' <summary>
    ''' The separator is a single semicolon character held as a String, not a Char.
    ''' </summary>
    Private Const DUMPSEP As String = ";"
    ''' <summary>
    ''' Being typed Object, any value can be stored here, and member access on it is late-bound. It
    ''' starts as Nothing.
    ''' </summary>
    Private ObjectRet As Object

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base-class Dispose run even if disposing the components
        ' throws. Without it, the form's own resources would not be released on that path.
        Try
            ' When disposing is False, the call comes from finalization, and other managed objects
            ' must not be touched. components is Nothing when the designer created no components
            ' that need disposing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs last, after the contained components are gone, and lets the Form base
            ' class release its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
