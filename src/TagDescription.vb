''' <summary>
''' Turns a tag id into the text shown in the tag combos ("ID - DESCRIPTION") and back. An id or a
''' text that is not found comes back unchanged.
''' </summary>
Public Class TagDescription
    Private dsTags As New DataSet

    Public Sub New()
        cu.readQuery("SELECT ID, DESCRIPTION FROM TBL_TAGS", dsTags)
    End Sub

    Public Function TagDescriptionByID(ByVal id As String) As String
        For Each r As DataRow In dsTags.Tables(0).Rows
            If UCase(r("ID").ToString()) = UCase(id) Then Return r("ID").ToString() & " - " & r("DESCRIPTION").ToString()
        Next
        Return id
    End Function

    Public Function TagIDByDescription(ByVal text As String) As String
        For Each r As DataRow In dsTags.Tables(0).Rows
            If r("ID").ToString() & " - " & r("DESCRIPTION").ToString() = text Then Return r("ID").ToString()
        Next
        Return text
    End Function
End Class
