' Offers tag read, tag write and scenario start calls that ignore their arguments and return fixed
' strings; construction sets the running flag true.
Imports System.Data.Common
Imports System.Xml.Serialization


Public Class FunzioniDBE

#Region "CLASSE"

    Public IsRunning As Boolean

    Public Sub New()
        IsRunning = True
    End Sub
    Public Function VarGetValue(ByVal TagName As String) As String
        ' Returns "0" for any tag name, even Nothing or empty.
        Return "0"
    End Function

    Public Function VarSetValue(ByVal TagName As String, ByVal TagValue As String) As String
        Return "1"
    End Function

    Public Function StartScenario(ByVal ScenarioName As String) As String
        Return "1"
    End Function
#End Region

End Class
