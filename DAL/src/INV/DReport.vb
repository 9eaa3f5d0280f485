Namespace INV
    Public Class DReport
        Public Shared Function Create() As DReport
            Return New DReport
        End Function
        Public Function getDWHstockDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVAJDReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVAJSReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVCSDReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVPADReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVPASReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVPLDReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVTFDReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getINVtabDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getStockAgingReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getStockMxReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getStockPrimnessReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getStockStatAnalysisReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getstocksubsidiaryReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
    End Class
End Namespace
