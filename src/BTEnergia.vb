''' <summary>
''' A dialog that lets the user pick tag IDs for voltage, current, power, energy and eight numbered
''' points, and stores the picks as a semicolon-separated list of KEY:value pairs in Tags. The
''' constructor stores the incoming string before Load runs. On Load, CaricaTags fills each combo
''' box from the database, preselects values parsed from Tags, and sets the localized captions. OK
''' rebuilds Tags through CreaStringa and closes with DialogResult.OK, while the other button closes
''' with Cancel and leaves Tags unchanged, so the caller reads Tags once the dialog returns.
''' </summary>
Public Class BTEnergia
    ''' <summary>
    ''' Filled by cu.readQuery in CaricaTags; only its first table is read.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Both the input and the result of the dialog, in the form "TENSIONE:5;CORRENTE:7;P01:3;".
    ''' </summary>
    Public Tags As String
    Private Sub BTEnergia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaTags()
        Me.BackColor = ColoreDefault
        Me.Font = FontDefault
    End Sub
    Private Sub CaricaTags()
        Dim query As String
        Dim count As Integer
        Dim Split1() As String
        Dim Split2() As String
        ' The WHERE on tbl_driverdesc drops tags with no matching device or driver, so only tags
        ' on drivers of drivertype '8' remain despite the left joins.
        query = "select tbl_tags.* from tbl_tags left join tbl_devices on tbl_tags.id_device=tbl_devices.id left join tbl_driverdesc on tbl_devices.driverid=tbl_driverdesc.id where tbl_driverdesc.drivertype = '8'"
        ' Lists are emptied first so each combo holds only this query's rows.
        Call CmbTensione.Items.Clear()
        Call CmbPunto1.Items.Clear()
        Call CmbPunto2.Items.Clear()
        Call CmbPunto3.Items.Clear()
        Call CmbPunto4.Items.Clear()
        Call CmbPunto5.Items.Clear()
        Call CmbPunto6.Items.Clear()
        Call CmbPunto7.Items.Clear()
        Call CmbPunto8.Items.Clear()
        Call CmbCorrente.Items.Clear()
        Call CmbPotenza.Items.Clear()
        Call CmbEnergia.Items.Clear()
        Call cu.readQuery(query, ds)
        ' Rows are routed by TYPE, compared in upper case, and each row's ID goes to one combo
        ' box. Rows of any other type are skipped.
        For Each dr As DataRow In ds.Tables(0).Rows
            Select Case UCase(dr("TYPE"))
                Case "BTPOWER TENSIONE"
                    Call CmbTensione.Items.Add(dr("ID"))
                Case "BTPOWER CORRENTE"
                    Call CmbCorrente.Items.Add(dr("ID"))
                Case "BTPOWER POTENZA"
                    Call CmbPotenza.Items.Add(dr("ID"))
                Case "BTPOWER ENERGIA"
                    Call CmbEnergia.Items.Add(dr("ID"))
                Case "BTPOWER PUNTI"
                    ' ADDRESS selects which of the eight point combos gets the ID. An address
                    ' outside 1 to 8 matches no case, so the row is dropped.
                    Select Case dr("ADDRESS")
                        Case 1
                            Call CmbPunto1.Items.Add(dr("ID"))
                        Case 2
                            Call CmbPunto2.Items.Add(dr("ID"))
                        Case 3
                            Call CmbPunto3.Items.Add(dr("ID"))
                        Case 4
                            Call CmbPunto4.Items.Add(dr("ID"))
                        Case 5
                            Call CmbPunto5.Items.Add(dr("ID"))
                        Case 6
                            Call CmbPunto6.Items.Add(dr("ID"))
                        Case 7
                            Call CmbPunto7.Items.Add(dr("ID"))
                        Case 8
                            Call CmbPunto8.Items.Add(dr("ID"))
                    End Select
            End Select
        Next
        ' Tags is parsed after the lists are filled. For "TENSIONE:5;P02:9" the ";" split gives
        ' "TENSIONE:5" and "P02:9", and each ":" split gives a key and a value. This sets
        ' CmbTensione.Text to "5" and CmbPunto2.Text to "9". The value is written to Text, so it
        ' shows even if that ID is not in the list.
        If Tags <> "" Then
            Split1 = Split(Tags, ";")
            For count = 0 To Split1.GetLength(0) - 1
                ' Empty pieces are skipped, such as the one after a trailing ";".
                If Not (Split1(count) = "") Then
                    Split2 = Split(Split1(count), ":")
                    ' Keys are matched in upper case, and unknown keys are ignored.
                    Select Case UCase(Split2(0))
                        Case "TENSIONE"
                            CmbTensione.Text = Split2(1)

                        Case "CORRENTE"
                            CmbCorrente.Text = Split2(1)
                        Case "POTENZA"
                            CmbPotenza.Text = Split2(1)
                        Case "ENERGIA"
                            CmbEnergia.Text = Split2(1)
                        Case "P01"
                            CmbPunto1.Text = Split2(1)
                        Case "P02"
                            CmbPunto2.Text = Split2(1)
                        Case "P03"
                            CmbPunto3.Text = Split2(1)
                        Case "P04"
                            CmbPunto4.Text = Split2(1)
                        Case "P05"
                            CmbPunto5.Text = Split2(1)
                        Case "P06"
                            CmbPunto6.Text = Split2(1)
                        Case "P07"
                            CmbPunto7.Text = Split2(1)
                        Case "P08"
                            CmbPunto8.Text = Split2(1)
                    End Select
                End If
            Next
        End If
        ' Captions come from the language table by message ID after the combos are set up.
        btnOK.Text = Gestione_Progetto.Lang("ID_MSGBTE0002")
        Button1.Text = Gestione_Progetto.Lang("ID_MSGBTE0003")
        Label1.Text = Gestione_Progetto.Lang("ID_MSGBTE0004")
        Label2.Text = Gestione_Progetto.Lang("ID_MSGBTE0005")
        Label3.Text = Gestione_Progetto.Lang("ID_MSGBTE0006")
        Label4.Text = Gestione_Progetto.Lang("ID_MSGBTE0007")
        Label5.Text = Gestione_Progetto.Lang("ID_MSGBTE0008")
        Label6.Text = Gestione_Progetto.Lang("ID_MSGBTE0009")
        Label7.Text = Gestione_Progetto.Lang("ID_MSGBTE0010")
        Label8.Text = Gestione_Progetto.Lang("ID_MSGBTE0011")
        Label9.Text = Gestione_Progetto.Lang("ID_MSGBTE0012")
        Label10.Text = Gestione_Progetto.Lang("ID_MSGBTE0013")
        Label11.Text = Gestione_Progetto.Lang("ID_MSGBTE0014")
        Label12.Text = Gestione_Progetto.Lang("ID_MSGBTE0015")
        Label13.Text = Gestione_Progetto.Lang("ID_MSGBTE0016")
        Me.Text = Gestione_Progetto.Lang("ID_MSGBTE0017")
        btnOK.Text = Gestione_Progetto.Lang("ID_MSGBTE0018")
    End Sub
    ''' <summary>
    ''' Tags must be set here, before Load, because CaricaTags reads it to preselect the combos.
    ''' </summary>
    Public Sub New(ByVal Tags As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Tags = Tags
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' If CreaStringa fails, an error box is shown and the dialog stays open for correction.
        If Not CreaStringa() Then
            MsgBox(Gestione_Progetto.Lang("ID_MSGBTE0001"), MsgBoxStyle.Critical)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the string in a fixed order: TENSIONE, CORRENTE, POTENZA, ENERGIA, then P01 to P08.
    ''' Empty combos are left out. Every pair except P08 ends with ";". For example, voltage "5" and
    ''' point 8 "12" give "TENSIONE:5;P08:12". As written, it returns True in every case.
    ''' </summary>
    Private Function CreaStringa() As Boolean
        Dim stringa As String
        stringa = ""
        If CmbTensione.Text <> "" Then
            stringa = stringa + "TENSIONE:" + CmbTensione.Text + ";"
        End If
        If CmbCorrente.Text <> "" Then
            stringa = stringa + "CORRENTE:" + CmbCorrente.Text + ";"
        End If
        If CmbPotenza.Text <> "" Then
            stringa = stringa + "POTENZA:" + CmbPotenza.Text + ";"
        End If
        If CmbEnergia.Text <> "" Then
            stringa = stringa + "ENERGIA:" + CmbEnergia.Text + ";"
        End If
        If CmbPunto1.Text <> "" Then
            stringa = stringa + "P01:" + CmbPunto1.Text + ";"
        End If
        If CmbPunto2.Text <> "" Then
            stringa = stringa + "P02:" + CmbPunto2.Text + ";"
        End If
        If CmbPunto3.Text <> "" Then
            stringa = stringa + "P03:" + CmbPunto3.Text + ";"
        End If
        If CmbPunto4.Text <> "" Then
            stringa = stringa + "P04:" + CmbPunto4.Text + ";"
        End If
        If CmbPunto5.Text <> "" Then
            stringa = stringa + "P05:" + CmbPunto5.Text + ";"
        End If
        If CmbPunto6.Text <> "" Then
            stringa = stringa + "P06:" + CmbPunto6.Text + ";"
        End If
        If CmbPunto7.Text <> "" Then
            stringa = stringa + "P07:" + CmbPunto7.Text + ";"
        End If
        If CmbPunto8.Text <> "" Then
            stringa = stringa + "P08:" + CmbPunto8.Text
        End If
        ' Overwrites the public Tags that the caller reads after DialogResult.OK.
        Tags = stringa
        Return True
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Cancel closes without calling CreaStringa, so Tags keeps the value given to the
        ' constructor.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
