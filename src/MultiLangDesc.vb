''' <summary>
''' Edits one description in five text boxes and keeps a set of public description fields in sync
''' with them. A caller fills Dsc and the numbered Dsc fields before the form loads. On load, the
''' form reads the current language code, limits every box to the same maximum length, and copies
''' the fields into the boxes. Pressing confirm copies the boxes back so the caller can read the
''' edited values.
''' </summary>
Public Class MultiLangDesc

    ''' <summary>
    ''' Shared maximum length for all five boxes; the constructor always overwrites the default of
    ''' 20.
    ''' </summary>
    Private LunghezzaMax As Integer = 20
    Private curWebLang As Integer = 1
    ''' <summary>
    ''' Dsc is the text for the current language; each numbered field is the text for one box.
    ''' </summary>
    Public Dsc As String = ""
    Public Dsc1 As String = ""
    Public Dsc2 As String = ""
    Public Dsc4 As String = ""
    Public Dsc7 As String = ""
    Public Dsc8 As String = ""

    Sub New(ByVal maxLen As Integer)

        Me.InitializeComponent()

        Me.LunghezzaMax = maxLen
    End Sub

    Private Sub MultiLangDesc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = CStr(dd("ID_MLGDESC01"))
        Me.labHelp.Text = CStr(dd("ID_MLGDESC02"))
        Me.labNote.Text = CStr(dd("ID_MLGDESC03"))

        ' Convert.ToInt32 throws if the stored value is not numeric; any number other than 2, 4, 7
        ' or 8 is handled like 1.
        Me.curWebLang = Convert.ToInt32(LeggiParametro("Lang", "1"))

        Me.txtIT.MaxLength = Me.LunghezzaMax
        Me.txtEN.MaxLength = Me.LunghezzaMax
        Me.txtES.MaxLength = Me.LunghezzaMax
        Me.txtRU.MaxLength = Me.LunghezzaMax
        Me.txtDE.MaxLength = Me.LunghezzaMax

        Me.ImpostaDescrizioni()
    End Sub

    Private Sub ImpostaDescrizioni()
        Me.txtIT.BackColor = Color.White
        Me.txtEN.BackColor = Color.White
        Me.txtES.BackColor = Color.White
        Me.txtRU.BackColor = Color.White
        Me.txtDE.BackColor = Color.White

        ' The current language's box shows Dsc instead of its own field, and that box turns green.
        ' For example, with language 4, txtES shows Dsc and Dsc4 is not shown.
        Select Case Me.curWebLang
            Case 2
                Me.txtIT.Text = Me.Dsc1
                Me.txtEN.Text = Me.Dsc
                Me.txtES.Text = Me.Dsc4
                Me.txtRU.Text = Me.Dsc7
                Me.txtDE.Text = Me.Dsc8

                Me.txtEN.BackColor = Color.LightGreen
            Case 4
                Me.txtIT.Text = Me.Dsc1
                Me.txtEN.Text = Me.Dsc2
                Me.txtES.Text = Me.Dsc
                Me.txtRU.Text = Me.Dsc7
                Me.txtDE.Text = Me.Dsc8

                Me.txtES.BackColor = Color.LightGreen
            Case 7
                Me.txtIT.Text = Me.Dsc1
                Me.txtEN.Text = Me.Dsc2
                Me.txtES.Text = Me.Dsc4
                Me.txtRU.Text = Me.Dsc
                Me.txtDE.Text = Me.Dsc8

                Me.txtRU.BackColor = Color.LightGreen
            Case 8
                Me.txtIT.Text = Me.Dsc1
                Me.txtEN.Text = Me.Dsc2
                Me.txtES.Text = Me.Dsc4
                Me.txtRU.Text = Me.Dsc7
                Me.txtDE.Text = Me.Dsc

                Me.txtDE.BackColor = Color.LightGreen
            Case Else
                Me.txtIT.Text = Me.Dsc
                Me.txtEN.Text = Me.Dsc2
                Me.txtES.Text = Me.Dsc4
                Me.txtRU.Text = Me.Dsc7
                Me.txtDE.Text = Me.Dsc8

                Me.txtIT.BackColor = Color.LightGreen
        End Select
    End Sub

    Private Sub ConfermaDescrizioni()
        Me.Dsc1 = Me.txtIT.Text
        Me.Dsc2 = Me.txtEN.Text
        Me.Dsc4 = Me.txtES.Text
        Me.Dsc7 = Me.txtRU.Text
        Me.Dsc8 = Me.txtDE.Text

        ' Each numbered field has just been set, so the current box's text ends up in both Dsc and
        ' its own numbered field.
        Select Case Me.curWebLang
            Case 2
                Me.Dsc = Me.txtEN.Text
            Case 4
                Me.Dsc = Me.txtES.Text
            Case 7
                Me.Dsc = Me.txtRU.Text
            Case 8
                Me.Dsc = Me.txtDE.Text
            Case Else
                Me.Dsc = Me.txtIT.Text
        End Select
    End Sub

    Private Sub btConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfirm.Click
        Me.ConfermaDescrizioni()
    End Sub
End Class
