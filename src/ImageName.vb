''' <summary>
''' Gathers the image file names used by the interface as public string constants, so callers refer
''' to an icon by constant rather than by a literal. Each value is a bare file name with no folder,
''' so the caller decides where it is loaded from. Many constants share one file: for example,
''' LucePic, ScenarioPic, Relecentralizzato and Relesingoloacceso all give luci_on.png, and
''' AreaAllarme equals AreaAllarmeProtetto. Changing one value therefore changes only that constant,
''' even where other constants currently give the same file. The comments in quotes above groups
''' record the file group each set belongs to.
''' </summary>
Module ImageName

    Public Const Automatismi As String = "automatismi.png"
    Public Const LucePic As String = "luci_on.png"
    Public Const TermostatoPic As String = "termostato.png" '(uguale al vecchio)
    Public Const ScenarioPic As String = "luci_on.png"

    'allarmi.png'
    Public Const Allarme As String = "allarme_avviso.png"
    ''' <summary>
    ''' Allarme and Allarmesvegliatoavviso give the same file, and so do AllarmeProtetto and
    ''' Allarmesvegliatoattivato.
    ''' </summary>
    Public Const AllarmeProtetto As String = "allarme.png"
    Public Const AreaAllarmeProtetto As String = "allarme_area.png"
    Public Const AreaAllarme As String = "allarme_area.png"

    ''' <summary>
    ''' This is the only alarm image in GIF format. The others in this group are PNG files.
    ''' </summary>
    Public Const AreaAllarmeSuM As String = "rgb.gif"

    Public Const Multimediale As String = "multimedia.png" '(uguale al vecchio)
    Public Const Scenari As String = "scenari.png"

    'Rel.png
    Public Const Relecentralizzato As String = "luci_on.png"
    Public Const Relecentralizzatospento As String = "luci_off.png"
    Public Const Relesingoloacceso As String = "luci_on.png"
    Public Const Relesingolospento As String = "luci_off.png"

    'Tapparelle.png
    Public Const Tappachiude As String = "automatismi_su_stop.png"
    Public Const Tappaapre As String = "automatismi_giu_stop.png"

    Public Const Tappachiudendo As String = "automatismi_su_marcia.png" '(ex Tapparellasi.png)
    Public Const Tappaapredendo As String = "automatismi_giu_marcia.png" '(ex Tapparellagiu.png)

    'Tipologiebottone.png
    Public Const ButtonREL_On_Premuto As String = "pulsante_on_premuto.gif" '(uguale all'old button_th_btn_on_pressed.gif)
    Public Const ButtonREL_On As String = "pulsante_on.gif" '(uguale all'old button_th_btn_on.gif)
    Public Const ButtonREL_Off_Premuto As String = "pulsante_off_premuto.gif" '(uguale all'old button_th_btn_onoff_pressed.gif)
    Public Const ButtonREL_Off As String = "pulsante_off.gif" '(uguale all'old button_th_btn_onoff.gif)

    'maschere mappa
    Public Const Consumo As String = "energy.png"
    Public Const Consumo_simbolino As String = "energy_pressed.png"
    Public Const Impostazioni As String = "impostazioni.png"

    '\old_icons\
    Public Const old_allarmi As String = "allarmi.png"
    Public Const old_luci As String = "luci.png"
    Public Const old_multimediale As String = "multimedia.png"
    Public Const old_scenari As String = "scenari.png"
    Public Const old_termoregolazione As String = "termostato.png"
    Public Const old_ambienti As String = "ambienti.png"
    Public Const old_exit As String = "exit.png"
    Public Const old_riduci As String = "riduci.png"
    Public Const old_avanti As String = "avanti.png"
    Public Const old_indietro As String = "indietro.png"
    Public Const prova_chiudi As String = "prova_chiudi.jpg"
    Public Const prova_apri As String = "prova_apri.png"

    Public Const ScenSched As String = "scenari_scheduler.png"
    Public Const Keyboard As String = "keyboard.png"

    '\Clima\
    Public Const Cliana As String = "pic_display_analogico.png"

    '\Videocitofono\
    Public Const Video As String = "pic_video.png"

    'maschera presa
    Public Const presaon As String = "presa_on.png"
    ''' <summary>
    ''' presaon and prese give the same file, and ImgPresaRele, further down, equals presaoff.
    ''' </summary>
    Public Const prese As String = "presa_on.png"
    Public Const presaoff As String = "presa_off.png"

    Public Const Allarmesvegliatoavviso As String = "allarme_avviso.png"
    Public Const Allarmesvegliatopronto As String = "allarme_off.png"
    Public Const Allarmesvegliatoattivato As String = "allarme.png"
    Public Const Allarmesvegliatoaperto As String = "allarme_open.png"
    ''' <summary>
    ''' Like AreaAllarme and AreaAllarmeProtetto, both area constants give allarme_area.png.
    ''' </summary>
    Public Const Areaallarmesvegliatoprot As String = "allarme_area.png"
    Public Const Areaallarmesvegliato As String = "allarme_area.png"

    Public Const ImgIrrigPre As String = "irrig.png"
    Public Const ImgIrrigOn As String = "irrig_on.png"

    Public Const ImgPresaRele As String = "presa_off.png"


    Public Const ImgTelecomando As String = "telecomando.png"

    Public Const ImgVMC As String = "vmc.png"

    'stato ingressi
    Public Const ImgIngressiDigitali As String = "digitali.png"
    Public Const ImgIngressiAnalogici As String = "analogici.png"

    Public Const ImgIngressoDigitaleOn As String = "digital_in_on.png"
    Public Const ImgUscitaDigitaleOn As String = "digital_out_on.png"

    ''' <summary>
    ''' Cliana_New and Cliana give the same file, while Cliana_BarImg is a different image.
    ''' </summary>
    Public Const Cliana_BarImg As String = "pic_display_analogicoblock.png"
    Public Const Cliana_New As String = "pic_display_analogico.png"
    Public Const Trend As String = "trend.png"

End Module
