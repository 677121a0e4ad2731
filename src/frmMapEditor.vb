' Declares the controls and per-instance state fields of a designer-generated partial form, and
' overrides Dispose so the designer's component container is released with the form. The state
' fields are private to each form instance, and none of the code here reads or writes them beyond
' their initializers. Disposal frees the container only when Dispose is called with disposing set
' to True, and it always ends by calling the base Form's Dispose.
Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports ZenleLin.FB
Imports FirebirdSql.Data.FirebirdClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these fields through Handles clauses, and Friend
    ''' makes each control reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListMappe As System.Windows.Forms.ListBox
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmbAmbienti As System.Windows.Forms.ComboBox
    Friend WithEvents ImageListControlliSmall As System.Windows.Forms.ImageList
    Friend WithEvents ImageListControlliLarge As System.Windows.Forms.ImageList
    Friend WithEvents ListMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DettagliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IconeGrandiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IconePiccoleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AffiancaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnElimina As System.Windows.Forms.Button
    Friend WithEvents btnGiu As System.Windows.Forms.Button
    Friend WithEvents btnSu As System.Windows.Forms.Button
    Friend WithEvents grpMappa As System.Windows.Forms.GroupBox
    Friend WithEvents pnlMappa As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents btnRinomina As System.Windows.Forms.Button
    Friend WithEvents btnAssTelecamere As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents btnCaricaImmagine As System.Windows.Forms.Button
    ''' <summary>
    ''' The spreadsheet controls and the sheet view come from the FarPoint Spread library imported
    ''' above, not from Windows Forms.
    ''' </summary>
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Griglia_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Griglia As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ToolStripButtonNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonImmagineSfondo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonTelecamere As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonParametri As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDimensioniMappa As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonEsci As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbDefault As System.Windows.Forms.CheckBox
    Friend WithEvents cbMapType As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' An untyped ArrayList holds any object, so code that reads from it must cast each item back
    ''' to its expected type.
    ''' </summary>
    Private lista As New ArrayList

    ''' <summary>
    ''' Public access lets code outside the form set or read this flag directly.
    ''' </summary>
    Public caricaform As Boolean

    Dim progressivooggetto As Integer
    ''' <summary>
    ''' Declared without a size, so the array is Nothing until it is ReDim'd, and indexing it before
    ''' then throws.
    ''' </summary>
    Dim r() As Rectangle
    Dim selobj As Object

    Dim mousetop As Integer
    Dim mouseleft As Integer
    Dim DraggingElement As Integer
    Dim x_pb As Integer
    Dim y_pb As Integer

    Dim MappaAttiva As Integer
    Dim ControlloSelezionato As Integer

    Dim loading As Boolean

    ''' <summary>
    ''' Each form instance creates its own empty DataSet, so it has no tables until code fills it.
    ''' </summary>
    Dim dscon As New DataSet

    Dim movingmap As Boolean

    Dim LoadingControls As Boolean

    ''' <summary>
    ''' A new Stile object is created whenever the form is constructed, before any constructor code
    ''' runs.
    ''' </summary>
    Dim stile As New Stile

    Dim Attesacaricamento As Boolean

    Dim curWebLang As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso skips the Dispose call when components was never created. When a finalizer calls
        ' with disposing False, managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own resources are released even when
        ' there is no component container.
        MyBase.Dispose(disposing)
    End Sub

End Class
