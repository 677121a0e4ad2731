Imports System.Runtime.Serialization.Formatters.Binary

Module Variabili

    Public Enum eCategorie
        BT_Automatismi = 13
        DUEMGAutomatismi_1 = 26
        DUEMGAutomatismi_2 = 27
        BT_Dimmer = 14
        Dimmer = 28  'Aggiunto per dimmer Idomative
        BT_Gestione_energia = 15
        BT_Termoregolazione = 16
        BT_Sound = 17
        BT_OnOff = 18
        OnOff = 1
        BT_Scenario = 20
        Duemmegi_TermoDFCT = 32
        Allarme = 19
        Slider = 2
        Termostato = 8
        Su_Giu = 10
        Su_Giu_Zona = 24
        On_OFF_Zona = 23
        AllarmeArea = 12
        AllarmeAree = 21
        WebLink = 25
        RGB = 6
        MultimadiaMultiplo = 33
    End Enum
    Public FlgAuto As Boolean = False

    Public progetto As New ProgettoGalteroMap
    Public dsProgetto As New DataSet
    Public rgb As Integer = 16
    Public Const tblidmap = "idmap"
    Public onoff As Integer = 65
    Public n_custom_tabs As String = ""
    Public userid As String = ""
    Public parentdoor_id As String = ""
    Public custom_tabs_folder As String = ""
    Public remote_IP As String = ""
    Public window_caption As String = "ZenleLin"


End Module
