'***********************************************************************************************
'   Lizenzpruefung. The scheme by which a licence key is checked against the customer number is
'   not in these files, so this check refuses every key: Check_Licence always returns False and
'   the export runs the unlicensed path (the first three records).
'***********************************************************************************************
Public Class ClassLicence

    Public Shared Function Check_Licence(ByVal strLicenceKey As String, ByVal strKundennummer As String) As Boolean
        Check_Licence = False
    End Function

End Class
