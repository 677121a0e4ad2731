''' <summary>
''' Plain data holders: an environment with a numeric id, a read-only description and five free text
''' slots, a serializable record pairing a picture with an environment id and a modified flag, and a
''' pair of type and description strings. None does more than store the values it is given.
''' </summary>
Public Class TipoAmbiente
    Private ident As Integer
    Private desc As String
    Public DSC1 As String = ""
    Public DSC2 As String = ""
    Public DSC4 As String = ""
    Public DSC7 As String = ""
    Public DSC8 As String = ""

    ''' <summary>
    ''' Optional texts default to "", so the fields stay empty rather than Nothing unless Nothing is
    ''' passed explicitly.
    ''' </summary>
    Sub New(ByVal _id As Integer, ByVal _descrizione As String, Optional ByVal DSC1 As String = "", Optional ByVal DSC2 As String = "", Optional ByVal DSC4 As String = "", Optional ByVal DSC7 As String = "", Optional ByVal DSC8 As String = "")
        ident = _id
        desc = _descrizione
        Me.DSC1 = DSC1
        Me.DSC2 = DSC2
        Me.DSC4 = DSC4
        Me.DSC7 = DSC7
        Me.DSC8 = DSC8
    End Sub
    ReadOnly Property Descrizione As String
        Get
            Return desc
        End Get
    End Property
    ReadOnly Property Id As Integer
        Get
            Return ident
        End Get
    End Property
End Class

''' <summary>
''' Only this type here carries Serializable, so it is the only one of them that can sit inside a
''' binary-serialized graph.
''' </summary>
<Serializable()>
Public Class Immagini
    Public image As Image 'drawing.image
    Public idambiente As String = ""
    Public FlgImmagineModificata As Boolean = False

End Class

Public Class TipoOggettoGenerico
    Public Tipo As String = ""
    Public Description As String = ""
    Sub New(ByVal tp As String, ByVal desc As String)
        Tipo = tp
        Description = desc
    End Sub
End Class
