''' <summary>
''' A combo of the tags of TBL_TAGS: the value is the tag id, the text "ID - DESCRIPTION".
''' FiltroAIAO keeps only the analog tags (AI, AO).
''' </summary>
Public Class ComboTag
    Inherits ComboBox

    Private SoloAIAO As Boolean

    Public Sub FiltroAIAO()
        SoloAIAO = True
    End Sub

    Public Sub CaricaTags()
        Dim ds As New DataSet
        cu.readQuery("SELECT ID, ID || ' - ' || COALESCE(DESCRIPTION, '') AS TESTO FROM TBL_TAGS" &
                     If(SoloAIAO, " WHERE TYPE IN ('AI', 'AO')", "") & " ORDER BY ID", ds)
        DisplayMember = "TESTO"
        ValueMember = "ID"
        DataSource = ds.Tables(0)
    End Sub
End Class
