' Part of the Punti form that reports whether a row of the active Spread sheet shows no text in
' any visible column.
Imports FarPoint.Win
Imports FarPoint.Win.Spread


Imports ZenleLin.Utility
Imports ZenleLin.Utility.FileExp
Imports ZenleLin.DB.SqlCe


Partial Public Class Punti
    Inherits System.Windows.Forms.Form

    Public Function IsEmptyLine(ByVal Riga As Integer) As Boolean
        ' Colonne verificate: da 0 a 51
        For ci As Integer = 0 To 51
            ' Hidden columns are ignored, and the first visible cell with text ends the scan.
            If Griglia.ActiveSheet.Columns(ci).Visible And Not Griglia.ActiveSheet.Cells(Riga, ci).Text = "" Then Return False
        Next
        ' Also reached when a row's only text sits in hidden columns.
        Return True
    End Function

End Class
