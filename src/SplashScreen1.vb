' Splash form that picks a logo from ConfType, compared in upper case, or else from CustomVersion,
' then sizes itself to the logo, centres on the primary working area and applies the default
' colour and font.
Partial Public NotInheritable Class SplashScreen1

  Private Sub SplashScreen1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    Dim Logo As Image

    Select Case My.Settings.ConfType.ToUpper
      Case "BELBEDEX"
        Logo = My.Resources.BelbedexPNG
      Case "TELTEBEX"
        Logo = My.Resources.LogoTelteBex
      Case "MELVELIX"
        Logo = My.Resources.LogoMelvelix
      Case Else
        If CustomVersion = "MELDAVO" Then
          Logo = My.Resources.logoMeldavo
        Else
          Logo = My.Resources.logonew
        End If
    End Select

    Me.MainLayoutPanel.BackgroundImage = Logo

    Me.Size = New Size(Logo.Width, Logo.Height)
    ' The division yields a Double that is rounded on assignment, e.g. (1921 - 600) / 2 = 660.5
    ' becomes 660.
    Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Logo.Width) / 2
    Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Logo.Height) / 2

    Me.BackColor = ColoreDefault
    Me.Font = FontDefault

  End Sub
End Class
