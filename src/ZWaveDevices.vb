''' <summary>
''' Downloads an XML configuration from the current host over HTTP and fills a two-column list with
''' the id and type attributes of each top-level "node" element. The constructor loads the list once
''' and then starts a timer that reloads it on every tick, until OK stops the timer and closes the
''' dialog. Download and parse errors are shown in a label instead of being thrown.
''' </summary>
Public Class ZWaveDevices
    Private Sub ReadCfg()

        Dim strXmlcfg As String = "http://" & ImpostazioniCorrenti.ConnHost & "/galtero/remfcn.php?ft=zwcfg"
        Dim streventcfg As String = ""
        lblInfo.Text = ""
        Try
            ' On a download failure the method exits before Clear, so the list keeps its previous
            ' rows.
            streventcfg = CAWebClient.DownloadString(strXmlcfg)
        Catch ex As Exception
            lblInfo.Text = "Error contacting remote site " & ex.Message
            Exit Sub
        End Try
        lvDevices.Items.Clear()
        Dim xmlDoc As New Xml.XmlDocument
        ' A null resolver stops the XML loader from fetching external DTDs or entities.
        xmlDoc.XmlResolver = Nothing
        Try
            xmlDoc.LoadXml(streventcfg)
            Dim Node As Xml.XmlElement = xmlDoc.DocumentElement
            ' First-level child elements
            If Node.HasChildNodes Then
                For Each element As Xml.XmlNode In Node.ChildNodes
                    ' Element names are compared in upper case, so "node" and "NODE" both match,
                    ' and other elements are skipped.
                    Select Case element.Name.ToUpper
                        Case "NODE"
                            ' Three cells are allocated but only two are filled, and a missing
                            ' attribute leaves its cell as Nothing.
                            Dim lvaitems(2) As String
                            Dim el As Xml.XmlElement = element
                            If el.HasAttribute("id") Then
                                Dim aid As Xml.XmlAttribute = el.GetAttributeNode("id")
                                lvaitems(0) = aid.Value
                            End If
                            If el.HasAttribute("type") Then
                                Dim aid As Xml.XmlAttribute = el.GetAttributeNode("type")
                                lvaitems(1) = aid.Value
                            End If
                            Dim lvItem As New ListViewItem(lvaitems)
                            lvDevices.Items.Add(lvItem)
                    End Select

                Next
            End If
            lvDevices.Refresh()
        Catch ex As Exception
            lblInfo.Text = "Exception: " & ex.Message
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' The timer is stopped first so that no reload runs while the form closes.
        Timer1.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Public Sub New()


        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lvDevices.View = View.Details
        lvDevices.Columns.Add("id", 100, HorizontalAlignment.Left)
        lvDevices.Columns.Add("type", 300, HorizontalAlignment.Left)
        ' The first load happens before the timer is enabled, so the list is filled as soon as the
        ' form opens.
        ReadCfg()
        Timer1.Enabled = True
    End Sub

    Private Sub ZWaveDevices_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ReadCfg()
    End Sub
End Class
