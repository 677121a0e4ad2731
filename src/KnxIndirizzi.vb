' Dialog for editing the status and command address strings of one KNX tag. The constructor stores
' the tag type, ID and current strings. Load shows the panel that matches the type and splits
' composite strings into separate text boxes. OK checks every box with ValoreCorretto, rebuilds
' the strings in the same label order into wStato and wComando, and closes with DialogResult.OK.
' Callers should read wStato and wComando only after OK, because Cancel and failed checks leave
' them as they were.
Option Explicit On
Imports System.Windows.Forms

Public Class KnxIndirizzi
    ''' <summary>
    ''' The four private fields hold the constructor's input. Load and btnOk_Click both read them,
    ''' and neither method changes them.
    ''' </summary>
    Private TagType As String = ""
    Private TagID As String = ""
    Private Stato As String = ""
    Private Comando As String = ""
    ''' <summary>
    ''' These are the dialog's outputs, read by the caller. They stay empty until OK succeeds. For
    ''' input-only types, wComando is set to an empty string.
    ''' </summary>
    Public wStato As String = ""
    Public wComando As String = ""

    Public Sub New(ByVal TagType As String, ByVal TagID As String, ByVal Stato As String, ByVal Comando As String)
        MyBase.New()
        InitializeComponent()
        ' Me. is needed here because the parameters have the same names as the fields and hide
        ' them.
        Me.TagID = TagID
        Me.TagType = TagType
        Me.Stato = Stato
        Me.Comando = Comando
    End Sub

    Private Sub KnxIndirizzi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ML takes a resource key and returns the localized text. The tag ID is appended in
        ' brackets to the caption.
        Me.Text = ML("ID_MSGPTI0093") & " [" & TagID & "]"
        btnOk.Text = ML("ID_MSGPTI0094")
        btnCancel.Text = ML("ID_MSGPTI0095")
        lblComando.Text = ML("ID_MSGPTI0096")
        lblStato.Text = ML("ID_MSGPTI0097")
        lblLuceONOFF.Text = ML("ID_MSGPTI0105")
        lblDimmerONOFF.Text = ML("ID_MSGPTI0102")
        lblDimmerValore.Text = ML("ID_MSGPTI0103")
        lblDimmerEventoDimmer.Text = ML("ID_MSGPTI0104")
        lblAuto2m_Sale.Text = ML("ID_MSGPTI0100")
        lblAuto2m_Scende.Text = ML("ID_MSGPTI0101")
        lblAutoSuGiu.Text = ML("ID_MSGPTI0098")
        lblAutoStop.Text = ML("ID_MSGPTI0099")

        ' All panels start hidden, so only the one chosen below appears. A type that matches no
        ' case leaves the form with no panel showing.
        pnlAuto.Visible = False
        pnlLuce.Visible = False
        pnlDimmer.Visible = False
        pnlAuto2M.Visible = False

        Me.BackColor = ColoreDefault
        Me.Font = FontDefault

        ' Every panel fills the same client area, so they overlap. The auto panels call
        ' BringToFront so they sit on top in z-order.
        pnlAuto.Dock = DockStyle.Fill
        pnlLuce.Dock = DockStyle.Fill
        pnlDimmer.Dock = DockStyle.Fill
        pnlAuto2M.Dock = DockStyle.Fill

        ' ToUpper makes the type match case-insensitive.
        Select Case TagType.ToUpper
            Case "KNXLUCE"
                pnlLuce.Visible = True
                txtLuceONOFFComando.Text = Comando
                txtLuceONOFFStato.Text = Stato
            Case "KNXDIMMER"
                pnlDimmer.Visible = True
                ' Composite strings use the form LABEL:address-LABEL:address. For example,
                ' "ON/OFF:1/2/3-VALORE %:1/2/4" splits on "-" into two parts, and Split(":")(1) of
                ' the first part gives "1/2/3". The indexes must match the order btnOk_Click uses
                ' when it rebuilds the string. An empty string skips the split and leaves the
                ' boxes blank.
                If Not (Comando.Trim = "") Then
                    txtDimmerONOFFComando.Text = Comando.Split("-")(0).Split(":")(1)
                    txtDimmerValoreComando.Text = Comando.Split("-")(1).Split(":")(1)
                End If
                If Not (Stato.Trim = "") Then
                    ' Dimmer status has three parts: index 0 is ON/OFF, 1 is EVENTO DIMMER and 2
                    ' is VALORE %. This follows the order written back by btnOk_Click.
                    txtDimmerONOFFStato.Text = Stato.Split("-")(0).Split(":")(1)
                    txtDimmerEventoDimmerStato.Text = Stato.Split("-")(1).Split(":")(1)
                    txtDimmerValoreStato.Text = Stato.Split("-")(2).Split(":")(1)
                End If
            Case "KNXAUTO"
                pnlAuto.Visible = True
                pnlAuto.BringToFront()
                If Not (Comando.Trim = "") Then
                    txtAutoSUGIUComando.Text = Comando.Split("-")(0).Split(":")(1)
                    txtAutoSTOPComando.Text = Comando.Split("-")(1).Split(":")(1)
                End If
                If Not (Stato.Trim = "") Then
                    txtAutoSUGIUStato.Text = Stato.Split("-")(0).Split(":")(1)
                    txtAutoSTOPStato.Text = Stato.Split("-")(1).Split(":")(1)
                End If
            Case "KNXAUTO2M"
                pnlAuto2M.Visible = True
                pnlAuto2M.BringToFront()
                If Not (Comando.Trim = "") Then
                    txtAuto2M_SaleComando.Text = Comando.Split("-")(0).Split(":")(1)
                    txtAuto2M_ScendeComando.Text = Comando.Split("-")(1).Split(":")(1)
                End If
                If Not (Stato.Trim = "") Then
                    txtAuto2M_SaleStato.Text = Stato.Split("-")(0).Split(":")(1)
                    txtAuto2M_ScendeStato.Text = Stato.Split("-")(1).Split(":")(1)
                End If
            ' Input types reuse the light panel. The command box is hidden, so only the status
            ' address is shown and edited.
            Case "KNXAI_FLOAT", "KNXBYTE_AI"
                pnlLuce.Visible = True
                txtLuceONOFFComando.Visible = False
                txtLuceONOFFStato.Text = Stato
            ' Output types reuse the light panel with both boxes visible, filled with the raw
            ' strings without splitting.
            Case "KNXAO_FLOAT", "KNXBYTE_AO"
                pnlLuce.Visible = True
                txtLuceONOFFComando.Text = Comando
                txtLuceONOFFStato.Text = Stato
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes without touching wStato or wComando.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when the value contains "/". When MaskBit is False, a value with "(" or
    ''' ")" is also rejected, and this function shows its own message first. For example, "1/2/3"
    ''' gives True. "1/(2)/3" gives False with a message when MaskBit is False, but True when
    ''' MaskBit is True. "123" gives False with no message here.
    ''' </summary>
    Private Function ValoreCorretto(ByVal Valore As String, Optional ByVal MaskBit As Boolean = False) As Boolean
        If (Valore.Contains("/")) Then
            If MaskBit = False Then
                If (Valore.Contains("(") Or Valore.Contains(")")) Then
                    MsgBox("Il valore contiene caratteri non validi", MsgBoxStyle.Critical)
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOk.Click
        ' Each case checks its boxes in a fixed order. At the first failure it shows the localized
        ' error with the example " 1/2/3" and exits, leaving the dialog open and the outputs
        ' unchanged.
        Select Case TagType.ToUpper
            Case "KNXLUCE"
                If ValoreCorretto(txtLuceONOFFStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtLuceONOFFComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                wStato = txtLuceONOFFStato.Text
                wComando = txtLuceONOFFComando.Text

            Case "KNXDIMMER"
                If ValoreCorretto(txtDimmerONOFFStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtDimmerONOFFStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtDimmerONOFFComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtDimmerONOFFComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtDimmerEventoDimmerStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtDimmerEventoDimmerStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtDimmerValoreStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtDimmerValoreStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtDimmerValoreComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtDimmerValoreComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' The dimmer strings are rebuilt with the same labels and part order that Load
                ' splits. The command has two parts and the status has three.
                wStato = "ON/OFF:" + txtDimmerONOFFStato.Text + "-EVENTO DIMMER:" + txtDimmerEventoDimmerStato.Text + "-VALORE %:" + txtDimmerValoreStato.Text
                wComando = "ON/OFF:" + txtDimmerONOFFComando.Text + "-VALORE %:" + txtDimmerValoreComando.Text

            Case "KNXAUTO"
                If ValoreCorretto(txtAutoSUGIUStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAutoSUGIUStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtAutoSUGIUComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAutoSUGIUComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtAutoSTOPStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAutoSTOPStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtAutoSTOPComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAutoSTOPComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' The status and command strings are each built as SU/GIU first, then STOP,
                ' matching Load's indexes 0 and 1.
                wStato = "SU/GIU:" + txtAutoSUGIUStato.Text + "-STOP:" + txtAutoSTOPStato.Text
                wComando = "SU/GIU:" + txtAutoSUGIUComando.Text + "-STOP:" + txtAutoSTOPComando.Text

            Case "KNXAUTO2M"
                If ValoreCorretto(txtAuto2M_SaleStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAuto2M_SaleStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtAuto2M_SaleComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAuto2M_SaleComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtAuto2M_ScendeStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAuto2M_ScendeStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtAuto2M_ScendeComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtAuto2M_ScendeComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                ' The labels here are SU and GIU. Load reads only the address after the colon, so
                ' only the part order matters when reading back.
                wStato = "SU:" + txtAuto2M_SaleStato.Text + "-GIU:" + txtAuto2M_ScendeStato.Text
                wComando = "SU:" + txtAuto2M_SaleComando.Text + "-GIU:" + txtAuto2M_ScendeComando.Text

            ' Select Case runs only the first matching case, so KNXAO_FLOAT always takes this
            ' branch. The next case is reached only by KNXBYTE_AO.
            Case "KNXAO_FLOAT"
                If ValoreCorretto(txtLuceONOFFStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtLuceONOFFComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                wStato = txtLuceONOFFStato.Text
                wComando = txtLuceONOFFComando.Text

            Case "KNXBYTE_AO", "KNXAO_FLOAT"
                ' For KNXBYTE_AO, the status address is checked with MaskBit True, so parentheses
                ' are allowed in it. The command address still rejects them.
                If ValoreCorretto(txtLuceONOFFStato.Text, True) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                If ValoreCorretto(txtLuceONOFFComando.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFComando.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                wStato = txtLuceONOFFStato.Text
                wComando = txtLuceONOFFComando.Text

            Case "KNXAI_FLOAT", "KNXBYTE_AI"
                If ValoreCorretto(txtLuceONOFFStato.Text) = False Then
                    MsgBox(ML("ID_MSGPTI0106", txtLuceONOFFStato.Text) + " 1/2/3", MsgBoxStyle.Critical)
                    Exit Sub
                End If
                wStato = txtLuceONOFFStato.Text
                ' Input types have no command address, so wComando is cleared.
                wComando = ""
        End Select
        ' This is also reached when the type matches no case. The dialog then returns OK with
        ' wStato and wComando left as they were.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
