' Report returns Nothing whatever Filter holds, so callers must check the result before reading
' any rows.
Imports CustomCommon
Namespace PUR.Purchase
Public Class PURSafetyReport
    Public Shared Function Create() As PURSafetyReport
        Return New PURSafetyReport()
    End Function


    Public Function Report(ByVal Filter As String) As DataTable
        Return Nothing
    End Function
End Class
End Namespace
