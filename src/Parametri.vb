' Designer-side half of a settings form: it declares the form's controls and a ColorDialog as
' WithEvents fields, so that handler methods in the other part of this partial class can bind to
' them with Handles clauses. Dispose releases the designer's component container before handing
' off to the base form. The class also holds twenty Parameters fields, one per named setting.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Parametri
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base Dispose still runs even if disposing the container
        ' throws.
        Try
            ' The container can be Nothing, so it is checked first; when disposing is False,
            ' managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call releases the form's window handle and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend exposes these controls to other code in the same assembly, and WithEvents enables
    ''' Handles-based event wiring.
    ''' </summary>
    Friend WithEvents btMappeLogoFileOpen As Button
    Friend WithEvents lblMappeLogo As Label
    Friend WithEvents lblMappeLogoPreview As Label
    Friend WithEvents lblMappeTestoForLogoHelp As Label
    Friend WithEvents txtMappeLogoScrittaFor As TextBox
    ''' <summary>
    ''' A ColorDialog is not drawn on the form; it appears only when code calls ShowDialog.
    ''' </summary>
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents lblMappeColor As Label
    Friend WithEvents btMappeColorChooser As Button
    Friend WithEvents txtMappeColor As TextBox
    Friend WithEvents grpLogoGaltero As GroupBox
    Friend WithEvents labLogoII As Label
    Friend WithEvents imgLogoII As PictureBox
    Friend WithEvents btCaricaLogoII As Button
    Friend WithEvents labHelperLogoII As Label
    Friend WithEvents TabPageProgetto As TabPage
    Friend WithEvents txtProjectName As TextBox
    Friend WithEvents labProjectName As Label
    Friend WithEvents btTabProgect As Button
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents btnDLSsave As Button
    Friend WithEvents gbDLRemoteModeParameters As GroupBox
    Friend WithEvents lblDLCollectorMode As Label
    Friend WithEvents chkDLModoRemoto As CheckBox
    Friend WithEvents lblDLModoRemoto As Label
    Friend WithEvents txtDLAlarmSendinterval As TextBox
    Friend WithEvents lblDLAlarmSendinterval As Label
    Friend WithEvents txtDLEventSendInterval As TextBox
    Friend WithEvents lblDLEventSendInterval As Label
    Friend WithEvents txtDLMasterAddress As TextBox
    Friend WithEvents lblDLMasterAddress As Label
    Friend WithEvents txtDLHistoricKeepData As TextBox
    Friend WithEvents lblDLHistoricKeepData As Label
    Friend WithEvents TabTemplate As TabPage
    Friend WithEvents gbTemplateImpExp As GroupBox
    Friend WithEvents btnTemplateExport As Button
    Friend WithEvents lblTemplateTipo As Label
    Friend WithEvents cmbTemplateTipo As ComboBox
    Friend WithEvents btnTemplateImport As Button
    Friend WithEvents labStatoMaster As Label
    Friend WithEvents labWarningDriverAudio As Label
    Friend WithEvents cbEnableMultiLanguag As CheckBox

    ''' <summary>
    ''' At class level, Dim declares Private fields, so unlike the Friend controls above, these are
    ''' hidden from other classes.
    ''' </summary>
    Dim Skin As Parameters
    Dim CaricoTag As Parameters
    Dim CaricoLimite As Parameters
    Dim MMAudio As Parameters
    Dim MMVideo As Parameters
    Dim Mp3Path As Parameters
    Dim Lingua As Parameters
    Dim EnableMultiLanguage As Parameters
    Dim StreamingPath As Parameters
    Dim MapIconSize As Parameters
    Dim MapMeteoID As Parameters
    Dim MapLogoType As Parameters
    Dim MapLogoFor As Parameters
    Dim MapBkgColor As Parameters
    Dim LoggerMasterAddress As Parameters
    Dim LoggerEventSendInterval As Parameters
    Dim LoggeralarmSendInterval As Parameters
    Dim LoggerMode As Parameters
    Dim LoggerHistoricKeepData As Parameters
    Dim IHW As Parameters

End Class
