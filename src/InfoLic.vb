''' <summary>
''' Fills this form's labels with the license limits, account holder name and feature settings when
''' it loads, reading each from a value held outside the form, and shows a warning when running
''' offline.
''' </summary>
Public Class InfoLic


    Private Sub InfoLic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        labDriversNum.Text = MaxDrivers
        labAmbientiNum.Text = MaxAmbienti
        labAccountholderDesc.Text = NomeIntestatario
        labMapsNum.Text = MaxMappeWeb
        labRoomsElNum.Text = MaxElementiPerAmbiente
        labTagsNum.Text = MaxTagSupportati
        labUseMapWebNum.Text = LicUseMapWeb
        labUseScriptNum.Text = LicUseScript
        labUseWebcamNum.Text = LicUseWebcam
        labUseMultimediaNum.Text = LicUseMultimedia
        labUseDataLoggerNum.Text = LicUseDataLogger
        LabUseWeekSchedNum.Text = LicUseWeekSched

        ' The warning is only ever made visible here, never hidden, so otherwise it keeps the
        ' visibility it had before load.
        If ModoOffline Then
            Me.labWarning.Visible = True
        End If
    End Sub
End Class
