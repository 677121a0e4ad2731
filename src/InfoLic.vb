Public Class InfoLic


    ''' <summary>
    ''' Labels are filled once at load; later licence changes don't show while the dialog stays
    ''' open.
    ''' </summary>
    Private Sub InfoLic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        labDriversNum.Text = Licwi.max_drivers
        labAmbientiNum.Text = Licwi.max_Ambienti
        labAccountholderDesc.Text = Licwi.UserId
        labMapsNum.Text = Licwi.max_maps
        labRoomsElNum.Text = Licwi.max_roomsEl
        labTagsNum.Text = Licwi.max_tags
        labUseMapWebNum.Text = Licwi.UseWebMap
        labUseScriptNum.Text = Licwi.UseScript
        labUseWebcamNum.Text = Licwi.UseWebCam
        labUseMultimediaNum.Text = Licwi.UseMultimedia
        labUseDataLoggerNum.Text = Licwi.UseDataLogger
        LabUseWeekSchedNum.Text = Licwi.UseWeekSched

        ' labWarning starts hidden in the designer, so only an offline licence shows it.
        If Licwi.Offline Then
            Me.labWarning.Visible = True
        End If
    End Sub
End Class
