''' <summary>
''' Global names used by the map editor (frmMapEditor).
''' </summary>
Partial Module Modulo

    ''' <summary>The map editor's project: dsm is Variabili.progetto.</summary>
    Public ReadOnly Property dsm As ProgettoGalteroMap
        Get
            Return Variabili.progetto
        End Get
    End Property
End Module
