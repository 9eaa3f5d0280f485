' getReportDtab returns Nothing for any Filter, so callers must test the result before binding it.
Imports CustomCommon.Entity
Namespace PUR.Inventory
Public Class InStockStatAnalysisReport
    Public Shared Function Create() As InStockStatAnalysisReport
        Return New InStockStatAnalysisReport()
    End Function

    Public Function getReportDtab(ByVal Filter As String) As DataTable
        Return Nothing
    End Function
End Class
End Namespace
