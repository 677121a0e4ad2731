' Lists remote devices from a configuration XML and keeps a grid of one selected device's
' parameters in step with a polled status file. When the form is first shown, ReadCfg fills
' lvDevices. A 5-second timer then runs ReadRT, which merges matching status entries for the
' selected device into dgParameters and calls DrvSendGet to request more values. Button cells in
' the grid send PUPD or PSET commands through fmCmd.SendServiceCmd, tagged with ServiceTag.
' Changing the selection empties the grid, and the next tick refills it.
Imports System.Xml
Imports System.Web.Script.Serialization
Imports System.Net

Public Class ZWaveConfigDevices

    Private Sub ReadCfg()
        Dim client As New WebClient
        Dim Url As String
        Url = "http://" & ImpostazioniCorrenti.ConnHost & "/galtero/remfcn.php?ft=zwcfg"

        lblInfo.Text = ""
        Dim res = ""
        ' A failed download leaves the existing list untouched, because the clear below is never
        ' reached.
        Try
            res = client.DownloadString(Url)
        Catch ex As Exception
            lblInfo.Text = "Error contacting remote site " & ex.Message
            Exit Sub
        End Try

        lvDevices.Items.Clear()

        ' recupero le info sulle periferiche processate
        Dim doc As XmlDocument = New XmlDocument
        Try
            doc.LoadXml(res)
            ' recupero l'elemento principale
            Dim root As XmlElement = doc.DocumentElement
            If root.HasChildNodes() Then
                For Each nodo As XmlNode In root.ChildNodes
                    If (nodo.Name.ToUpper = "NODE") Then
                        ' The array has three slots (0 to 2), but only id and type are filled,
                        ' which matches the two columns added in New.
                        Dim colN(2) As String
                        Dim E As XmlElement = nodo
                        ' elaborazione attributi node
                        If E.HasAttribute("id") Then
                            Dim NodeID As XmlAttribute = E.GetAttributeNode("id")
                            colN(0) = NodeID.Value
                        End If
                        If E.HasAttribute("type") Then
                            Dim NodeType As XmlAttribute = E.GetAttributeNode("type")
                            colN(1) = NodeType.Value
                        End If

                        ' A node with id "1" is left out. A node with no id attribute is still
                        ' listed, because a Nothing string compares unequal to "1".
                        If colN(0) <> "1" Then
                            Dim itm = New ListViewItem(colN)
                            lvDevices.Items.Add(itm)
                        End If
                    End If
                Next
            End If
            lvDevices.Refresh()
        Catch ex As Exception
            MsgBox("Exception: " & ex.Message)
        End Try
    End Sub

    Private Sub DrvSendGet(ByVal NodeID As String)
        ' send PGET nodeid|ce
        Try
            Dim pcmd As String
            Dim pj As String
            pj = "27"
            ' The first grid row's parameter number replaces the default "27". If that cell is
            ' Nothing, ToString throws, and the empty Catch keeps "27".
            If dgParameters.Rows.Count > 0 Then
                Try
                    pj = dgParameters.Rows(0).Cells(0).Value.ToString()
                Catch ex As Exception

                End Try

            End If

            ' For node 5 and parameter 27 this builds "PGET 5|27", which UrlEncode turns into
            ' "PGET+5%7c27".
            pcmd = "PGET " & NodeID & "|" & pj
            My.Forms.fmCmd.SendServiceCmd(System.Web.HttpUtility.UrlEncode(pcmd), ServiceTag)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ReadRT()
        Dim client As New WebClient
        Dim Url As String
        Url = "http://" & ImpostazioniCorrenti.ConnHost & "/galtero/rt.dat"

        Dim JsonSerializer As New JavaScriptSerializer
        Dim res As String
        Dim K() As String
        Dim SelNodeID As String

        lblInfo.Text = ""
        Try
            ' With nothing selected, SelectedIndices(0) throws, so a tick does no download and
            ' sends no PGET.
            SelNodeID = lvDevices.Items(lvDevices.SelectedIndices(0)).SubItems(0).Text
        Catch ex As Exception
            Exit Sub
        End Try

        Dim resDL = ""
        Try
            resDL = client.DownloadString(Url)
        Catch ex As Exception
            lblInfo.Text = "Error contacting remote site: " & ex.Message
            Exit Sub
        End Try
        Try

            Dim resDS = JsonSerializer.DeserializeObject(resDL)

            ' The JSON must hold an object under "rt" with a string under ServiceTag. A missing
            ' key throws and is reported by the outer Catch.
            res = resDS("rt")(ServiceTag)


            Dim SplitToken() As String
            Dim EntityId As String
            Dim ParId As String
            Dim IdDP As String
            Dim Valore As String

            lblInfo.Text = "ok" & res


            ' Tokens are separated by "*", and each token has the form key$value.
            K = res.Split("*")

            For i As Integer = 0 To K.Length - 1

                SplitToken = K(i).Split("$")

                ' Chiave contiene:
                ' root.[NODEID].[ENDPOINT].[CLASSE].[PARAMETRO].0 ?

                ' Se non contiene il carattere $ (lo 0 finale) è da scartare!!!
                If SplitToken.Length >= 2 Then

                    EntityId = SplitToken(0).Split(".")(0)
                    ParId = SplitToken(0).Split(".")(1)
                    IdDP = SplitToken(0).Split(".")(3)
                    Valore = SplitToken(1)

                    If EntityId = SelNodeID Then
                        If (ParId = "112") Then
                            ' codice classe

                            ' Cerco i dp di riferimento e aggiorno il valore
                            Dim trovato As Boolean = False
                            Try
                                ' An existing row is found by its parameter number in column 0.
                                ' Only its current value is overwritten, so any new value the user
                                ' has typed is kept.
                                For Each r As DataGridViewRow In dgParameters.Rows
                                    If r.Cells(0).Value = IdDP Then
                                        r.Cells(1).Value = SplitToken(1)
                                        trovato = True
                                        Exit For
                                    End If
                                Next
                                If Not trovato Then
                                    ' The six values follow the ColName order, and the button
                                    ' captions match those set in DefaultValuesNeeded.
                                    dgParameters.Rows.Add(New Object() {IdDP, Valore, "Update", "", "", "Send"})
                                    ' Under Mono the current cell's editor stays empty when Add puts the row under it.
                                    dgParameters.RefreshEdit()
                                End If

                            Catch ex As Exception
                                lblInfo.Text = "Error setting " & IdDP & ": " & ex.Message
                            End Try
                        End If

                    End If
                End If

            Next
        Catch ex As Exception
            ' DrvSendGet below still runs after a parse error.
            lblInfo.Text = "Error deserializing rtdat, " & resDL & ": " & ex.Message
        End Try

        ' richiedo gli aggiornamenti della classe
        DrvSendGet(SelNodeID)

    End Sub


    Private Sub btnOk_Click(sender As Object, e As System.EventArgs) Handles btnOk.Click
        ' The timer is stopped first so that no tick runs ReadRT while the form is closing.
        Timer1.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Public ServiceTag As String = ""
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lvDevices.View = View.Details
        lvDevices.Columns.Add("id", 100, HorizontalAlignment.Left)
        lvDevices.Columns.Add("type", 300, HorizontalAlignment.Left)

        ' The first tick comes 5 seconds after construction. Until the user selects a device, each
        ' tick returns early.
        Timer1.Interval = 5000
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ReadRT()
    End Sub

    Private Sub lvDevices_ItemActivate(sender As Object, e As System.EventArgs) Handles lvDevices.ItemActivate


    End Sub

    Private Sub lvDevices_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvDevices.SelectedIndexChanged
        ' Rows belonging to the previously selected device are removed. The next ReadRT call fills
        ' the grid again for the new selection.
        dgParameters.Rows.Clear()
    End Sub

    ''' <summary>
    ''' The members map to grid column indexes 0 to 5, so Update is 2 and Send is 5.
    ''' </summary>
    Public Enum ColName
        ParamNumber
        CurrentValue
        Update
        NewValue
        Size
        Send
    End Enum

    Private Sub dgParameters_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgParameters.CellContentClick
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If TypeOf (dgv.Columns(e.ColumnIndex)) Is DataGridViewButtonColumn Then
            ' A click on the header row (index -1) or on the new-row placeholder, whose parameter
            ' number is empty, sends nothing.
            If e.RowIndex < 0 Then Exit Sub
            If dgParameters.Rows(e.RowIndex).Cells(0).Value Is Nothing Then Exit Sub
            Dim NodeID As String
            Try
                NodeID = lvDevices.Items(lvDevices.SelectedIndices(0)).SubItems(0).Text
            Catch ex As Exception
                MsgBox("Please, select a node", MsgBoxStyle.Exclamation)
                Exit Sub
            End Try


            Dim pcmd As String
            If e.ColumnIndex = ColName.Update Then
                ' For node 5 and parameter 3 this builds "PUPD 5|3".
                pcmd = "PUPD " & NodeID & "|" & dgParameters.Rows(e.RowIndex).Cells(0).Value.ToString()

                My.Forms.fmCmd.SendServiceCmd(System.Web.HttpUtility.UrlEncode(pcmd), ServiceTag)
            ElseIf e.ColumnIndex = ColName.Send Then
                ' This builds PSET node|parameter|NewValue|Size. Convert.ToString turns an empty
                ' cell into "", so "PSET 5|3||" is still sent.
                pcmd = "PSET " & NodeID & "|" & _
                    dgParameters.Rows(e.RowIndex).Cells(0).Value.ToString() & "|" & _
                     Convert.ToString(dgParameters.Rows(e.RowIndex).Cells(3).Value) & "|" & _
                     Convert.ToString(dgParameters.Rows(e.RowIndex).Cells(4).Value)
                My.Forms.fmCmd.SendServiceCmd(System.Web.HttpUtility.UrlEncode(pcmd), ServiceTag)
            End If

        End If
    End Sub

    Private Sub ZWaveConfigDevices_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
    End Sub

    Private Sub dgParameters_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgParameters.DefaultValuesNeeded
        Dim r As Integer = dgParameters.NewRowIndex + 1
        e.Row.Cells(ColName.Update).Value = "Update"
        e.Row.Cells(ColName.Send).Value = "Send"
    End Sub

    Private Sub dgParameters_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgParameters.RowsAdded

    End Sub

    Private Sub ZWaveConfigDevices_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub ZWaveConfigDevices_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The device list is loaded here rather than in New, so the form is already visible while
        ' the download runs.
        ReadCfg()
    End Sub
End Class
