' Collects the parameters for creating a run of tags in one go and hands them back to the caller
' through public fields. The constructor stores the driver type, the Load handler uses it to
' choose which controls show, and AggiornaCampi enables or clears the scaling and swap inputs to
' match the selected tag type. Confirming runs Valida, which checks only the controls that are
' currently enabled. The public fields are filled only when validation passes, and the dialog then
' closes with OK, so callers should read them only after an OK result.
Imports System.Text.RegularExpressions


Public Class InserimentoRapidoTags
    'USATI PER RESITUIRE I RISULTATI
    Public Prefisso As String
    Public Suffisso As String
    Public Danumero As String
    Public Anumero As String
    Public Tipo As String
    Public DaIndirizzo As String
    Public Incrementadi As String
    Public MinRaw As String
    Public MaxRaw As String
    Public MinEu As String
    Public MaxEu As String
    Public SwapBytes As Boolean
    Public SwapBits As Boolean
    Public SlaveId As String


    Private TipoDriver As String
    ''' <summary>
    ''' These four types always fill the combo; Load adds "DI RADIO" only for driver types "7" and
    ''' "9".
    ''' </summary>
    Private ListaTipiTag() As String = {"DI", "DO", "AI", "AO"}

    Private Sub InserimentoRapidoTags_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        For I = 0 To ListaTipiTag.Length - 1
            ComboBox1.Items.Add(ListaTipiTag(I))
        Next

        ' Driver type "3" shows the area-type combo instead of the slave id box and hides the swap
        ' options. Driver types "4", "7" and "9" also hide the swap options. Any other value shows
        ' the slave id and the swap checkboxes.
        Select Case TipoDriver
            Case "3"
                Label14.Text = "Tipo Area"
                txtSlaveID.Visible = False
                cmbAreaType.Visible = True
                lblFunzioneTechnoBus.Visible = False
                cmbFunzioneTechnoBus.Visible = False

                Label10.Visible = False
                Label11.Visible = False
                chkswapbits.Visible = False
                chkSwapBytes.Visible = False
            Case "4"
                txtSlaveID.Visible = True
                Label14.Text = "Slave id"
                cmbAreaType.Visible = False
                lblFunzioneTechnoBus.Visible = False
                cmbFunzioneTechnoBus.Visible = False
                Label10.Visible = False
                Label11.Visible = False
                chkswapbits.Visible = False
                chkSwapBytes.Visible = False
            Case "7", "9"
                txtSlaveID.Visible = True
                Label14.Text = "Slave id"
                cmbAreaType.Visible = False
                lblFunzioneTechnoBus.Visible = False
                cmbFunzioneTechnoBus.Visible = False
                Label10.Visible = False
                Label11.Visible = False
                chkswapbits.Visible = False
                chkSwapBytes.Visible = False
                ComboBox1.Items.Add("DI RADIO")
            Case Else
                lblFunzioneTechnoBus.Visible = False
                txtSlaveID.Visible = True
                Label14.Text = "Slave id"
                cmbAreaType.Visible = False
                cmbFunzioneTechnoBus.Visible = False
                Label10.Visible = True
                Label11.Visible = True
                chkswapbits.Visible = True
                chkSwapBytes.Visible = True
        End Select

        ' Called before any type is chosen, so ComboBox1.Text is empty and the scaling and swap
        ' inputs start cleared and disabled.
        AggiornaCampi()

        '-----------------traduzione form-------------------------
        lblFunzioneTechnoBus.Text = dd("ID_MSGIRT0014")
        Me.Text = dd("ID_MSGIRT0015")
        Button2.Text = dd("ID_MSGIRT0016")
        Label1.Text = dd("ID_MSGIRT0017")
        Label2.Text = dd("ID_MSGIRT0018")
        Label3.Text = dd("ID_MSGIRT0019")
        Label4.Text = dd("ID_MSGIRT0020")
        Label5.Text = dd("ID_MSGIRT0021")
        Label6.Text = dd("ID_MSGIRT0022")
        Label7.Text = dd("ID_MSGIRT0023")
        Label8.Text = dd("ID_MSGIRT0024")
        Label10.Text = dd("ID_MSGIRT0025")
        Label11.Text = dd("ID_MSGIRT0026")
        Label12.Text = dd("ID_MSGIRT0027")
        Label13.Text = dd("ID_MSGIRT0028")
        ' Skipped for driver type "3" so the "Tipo Area" caption set above is not overwritten by
        ' the slave id translation.
        If TipoDriver <> "3" Then Label14.Text = dd("ID_MSGIRT0029")
        Button1.Text = dd("ID_MSGIRT0030")

        '---------------------------------------------------------

        Me.BackColor = ColoreDefault
        Me.Font = FontDefault

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Setting DialogResult closes a modally shown form, so a failed validation keeps the
        ' dialog open for correction.
        If Valida() Then
            Prefisso = txtprefisso.Text
            Suffisso = txtSuffisso.Text
            Danumero = txtdanumero.Text
            Anumero = txtAnumero.Text
            Tipo = ComboBox1.Text
            DaIndirizzo = txtIndirizzoPartenza.Text
            Incrementadi = txtIncremento.Text
            MinRaw = txtMinRaw.Text
            MaxRaw = txtMaxRaw.Text
            MinEu = txtMinEU.Text
            MaxEu = txtMaxEU.Text
            SwapBytes = chkSwapBytes.Checked
            SwapBits = chkswapbits.Checked
            SlaveId = txtSlaveID.Text

            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        AggiornaCampi()

    End Sub

    ''' <summary>
    ''' Digital types, "DI RADIO" and an empty selection clear and disable the raw/EU range and swap
    ''' inputs. Because Valida skips disabled fields, these types need no scaling values. Other
    ''' types re-enable the inputs without restoring any earlier values.
    ''' </summary>
    Private Sub AggiornaCampi()
        Select Case ComboBox1.Text
            Case "DI", "DO", "", "DI RADIO"
                txtMaxEU.Text = ""
                txtMinEU.Text = ""
                txtMaxRaw.Text = ""
                txtMinRaw.Text = ""
                chkswapbits.Checked = False
                chkSwapBytes.Checked = False
                txtMaxEU.Enabled = False
                txtMinEU.Enabled = False
                txtMaxRaw.Enabled = False
                txtMinRaw.Enabled = False
                chkswapbits.Enabled = False
                chkSwapBytes.Enabled = False
            Case Else
                txtMaxEU.Enabled = True
                txtMinEU.Enabled = True
                txtMaxRaw.Enabled = True
                txtMinRaw.Enabled = True
                chkswapbits.Enabled = True
                chkSwapBytes.Enabled = True
        End Select

    End Sub

    Public Sub New(ByVal TipoDriver As String)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.TipoDriver = UCase(TipoDriver)

    End Sub

    ''' <summary>
    ''' Accepts only one or more ASCII digits, so a sign or decimal point fails. The regex runs on
    ''' the untrimmed text: "12" passes, but "-1", " 5" and "5 " fail.
    ''' </summary>
    Private Function IsInteger(ByVal Data As String) As Boolean
        If Trim(Data) = "" Then Return False
        Dim r As Regex = New Regex("^[0-9]{1,}$")
        Dim m As Match = r.Match(Data)
        If m.Success Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function IsANumber(ByVal Data As String) As Boolean
        If Trim(Data) = "" Then Return False

        ' Accepts digits with an optional comma decimal part, so "3,5" and "3" pass while "3.5",
        ' "3," and ",5" fail.
        Dim r As Regex = New Regex("^[0-9]{1,}(\,[0-9]+){0,1}$")
        Dim m As Match = r.Match(Data)
        If m.Success Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Collects every failing field's message into one list and shows it in a single box before
    ''' returning False. Checks for the raw and EU ranges apply only while their inputs are enabled,
    ''' which depends on the selected type.
    ''' </summary>
    Public Function Valida() As Boolean
        Dim Risposta As String = ""
        Try
            If txtdanumero.Text = "" Or Not IsInteger(txtdanumero.Text) Then Risposta &= dd("ID_MSGIRT0001") & vbCr

            If txtAnumero.Text = "" Or Not IsInteger(txtAnumero.Text) Then Risposta &= dd("ID_MSGIRT0002") & vbCr

            If ComboBox1.Text = "" Then Risposta &= dd("ID_MSGIRT0003") & vbCr

            If txtIndirizzoPartenza.Text = "" Or Not IsInteger(txtIndirizzoPartenza.Text) Then Risposta &= dd("ID_MSGIRT0004") & vbCr

            If txtIncremento.Text = "" Or Not IsInteger(txtIncremento.Text) Then Risposta &= dd("ID_MSGIRT0005") & vbCr

            If txtSlaveID.Text = "" Or Not IsInteger(txtSlaveID.Text) Then Risposta &= dd("ID_MSGIRT0006") & vbCr

            If txtMinRaw.Enabled And (txtMinRaw.Text = "" Or Not IsInteger(txtMinRaw.Text)) Then Risposta &= dd("ID_MSGIRT0007") & vbCr
            If txtMaxRaw.Enabled And (txtMaxRaw.Text = "" Or Not IsInteger(txtMaxRaw.Text)) Then Risposta &= dd("ID_MSGIRT0008") & vbCr

            If txtMinEU.Enabled And (txtMinEU.Text = "" Or Not IsANumber(txtMinEU.Text)) Then Risposta &= dd("ID_MSGIRT0009") & vbCr
            If txtMaxEU.Enabled And (txtMaxEU.Text = "" Or Not IsANumber(txtMaxEU.Text)) Then Risposta &= dd("ID_MSGIRT0010") & vbCr
            If Risposta <> "" Then
                MsgBox(dd("ID_MSGIRT0011") & vbCr & Risposta)
                Return False
            End If
            ' Compares the range as integers, not strings: from "10" to "5" is rejected here.
            ' Risposta is always empty at this point, so only the header message and a line break
            ' are shown.
            If CInt(txtdanumero.Text) > CInt(txtAnumero.Text) Then
                MsgBox(dd("ID_MSGIRT0012") & vbCr & Risposta)
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox(dd("ID_MSGIRT0013") & ex.Message)
            Return False
        End Try


    End Function

End Class
