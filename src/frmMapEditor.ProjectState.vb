Partial Public Class frmMapEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used with Invoke or BeginInvoke to call a parameterless form method on the UI thread.
    ''' </summary>
    Delegate Sub SetRxTextCallback()
    ''' <summary>
    ''' ApriProgetto uses this delegate with BeginInvoke to run PosizionaPrimo on the form's thread.
    ''' </summary>
    Delegate Sub SetRxTextCallback1()

    ' Icon folders: set in CaricaInizio_1, read by CaricaIcona.
    Dim application_path As String = ""
    Dim icon_forms_folder As String = ""
    Dim path_img_luc_sma As String = ""
    Dim path_img_luc_lar As String = ""
    Dim path_img_scen As String = ""
    Dim path_img_scen_menu As String = ""
    Dim imageDirBelbedex As String = ""
    Dim imageDirGalnenix As String = ""

    ''' <summary>The project of the editor under the names its parts use: one field, Variabili.progetto.</summary>
    Private Property ProgettoGalteroSetup As ProgettoGalteroMap
        Get
            Return Variabili.progetto
        End Get
        Set(ByVal value As ProgettoGalteroMap)
            Variabili.progetto = value
        End Set
    End Property

    ''' <summary>
    ''' CurrentProject and mapparray return the same Variabili.progetto as ProgettoGalteroSetup, so
    ''' when ApriProgetto assigns a new project, all three see it.
    ''' </summary>
    Private Property CurrentProject As ProgettoGalteroMap
        Get
            Return Variabili.progetto
        End Get
        Set(ByVal value As ProgettoGalteroMap)
            Variabili.progetto = value
        End Set
    End Property

    Private ReadOnly Property mapparray As ProgettoGalteroMap
        Get
            Return Variabili.progetto
        End Get
    End Property

    ''' <summary>The dirty flag under the names its parts use: one Boolean, the project's ProjectChanged.</summary>
    Private Property definitoDaSalvare As Boolean
        Get
            Return Variabili.progetto.ProjectChanged
        End Get
        Set(ByVal value As Boolean)
            Variabili.progetto.ProjectChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Same flag as definitoDaSalvare: SalvaProgetto clears it through that name after a commit,
    ''' and these handlers set it through this one.
    ''' </summary>
    Private Property dodirty As Boolean
        Get
            Return Variabili.progetto.ProjectChanged
        End Get
        Set(ByVal value As Boolean)
            Variabili.progetto.ProjectChanged = value
        End Set
    End Property

    Private Sub cbDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDefault.Click
        ' An empty result from TrovaMappa skips the change; a non-empty result goes through CInt,
        ' so it has to be numeric text.
        If CurrentProject.TrovaMappa(MappaAttiva) <> "" Then
            CurrentProject.SetDefault(CInt(CurrentProject.TrovaMappa(MappaAttiva)), cbDefault.Checked)
            dodirty = True
        End If
    End Sub

    Private Sub cbMapType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMapType.CheckedChanged
        ' CaricaControlliMappa sets Checked from the map itself: only a different value marks a change.
        If CurrentProject.TrovaMappa(MappaAttiva) <> "" Then
            ' A DBNull MapType gives "" and so counts as different. A stored 1 or 0 gives "1" or
            ' "0", which match the checkbox and leave the dirty flag alone.
            If CurrentProject.TabellaAmbienti.Rows(MappaAttiva)("MapType").ToString <> IIf(cbMapType.Checked, "1", "0") Then
                ' SalvaProgetto writes this column back only when MapTypeExists.
                CurrentProject.TabellaAmbienti.Rows(MappaAttiva)("MapType") = IIf(cbMapType.Checked, 1, 0)
                dodirty = True
            End If
        End If
    End Sub

End Class
