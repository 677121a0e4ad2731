''' <summary>
''' The names under which Ambienti, its tag dialogs and the thermostat composer reach members of
''' the global module, and the skin of the room and control icons.
''' </summary>
Partial Module Modulo

    Public Function PreparaTestoSql(ByVal Param As String) As String
        Return FormattaStringaSql(Param)
    End Function

    Public Function MultiLang(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function TranslateString(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    Public Function Lang(ByVal ID As String, ByVal ParamArray args() As String) As String
        Return Traduci(ID, args)
    End Function

    ''' <summary>
    ''' Fills ListaPics with the icons of the skin (skin\&lt;skin&gt;\icons\...). The paths are
    ''' written with "\"; they get the separator of the system the program runs on.
    ''' </summary>
    Public Sub SetSkin(ByVal skin As String)
        ReDim ListaPics(110)
        CaricaListaPics(skin)
        For i As Integer = 0 To ListaPics.Length - 1
            If ListaPics(i) IsNot Nothing Then ListaPics(i) = ListaPics(i).Replace("\"c, IO.Path.DirectorySeparatorChar)
        Next
    End Sub

    Public Sub TellSkin(ByVal skin As String)
        SetSkin(skin)
    End Sub
End Module
