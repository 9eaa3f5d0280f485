Namespace PUR.Vender
    Public Interface IVender
        Function GetPurUnitPrice(ParamArray Args As Object()) As Object
        Function GetUnitPriceXh(ParamArray Args As Object()) As Object
        Function GetVenderTax(ParamArray Args As Object()) As Object
        Function GetVenderTaxType(ParamArray Args As Object()) As Object
        Function GetiUnitPrice(ParamArray Args As Object()) As Object
        Function UpdateCheckStatus(ParamArray Args As Object()) As Object
        Function VenderLevel(ParamArray Args As Object()) As Object
        Function delete(ParamArray Args As Object()) As Object
        Function deleting(ParamArray Args As Object()) As Object
        Function getReportDtab(ParamArray Args As Object()) As Object
        Function getVenderInfoCollection(ParamArray Args As Object()) As Object
        Function getVenderInfoCollection_Checked(ParamArray Args As Object()) As Object
        Function getVenderInfoDataTable(ParamArray Args As Object()) As Object
        Function getVenderInfoDataTable_byVenderCode(ParamArray Args As Object()) As Object
        Function getVenderInfo_byVenderCode(ParamArray Args As Object()) As Object
        Function insert(ParamArray Args As Object()) As Object
        Function update(ParamArray Args As Object()) As Object
    End Interface
    Public Class Vender
        Implements IVender
        Public Shared Function Create() As Vender
            Return New Vender
        End Function
        Public Function GetPurUnitPrice(ParamArray Args As Object()) As Object Implements IVender.GetPurUnitPrice
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function GetUnitPriceXh(ParamArray Args As Object()) As Object Implements IVender.GetUnitPriceXh
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function GetVenderTax(ParamArray Args As Object()) As Object Implements IVender.GetVenderTax
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function GetVenderTaxType(ParamArray Args As Object()) As Object Implements IVender.GetVenderTaxType
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function GetiUnitPrice(ParamArray Args As Object()) As Object Implements IVender.GetiUnitPrice
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function UpdateCheckStatus(ParamArray Args As Object()) As Object Implements IVender.UpdateCheckStatus
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function VenderLevel(ParamArray Args As Object()) As Object Implements IVender.VenderLevel
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function delete(ParamArray Args As Object()) As Object Implements IVender.delete
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function deleting(ParamArray Args As Object()) As Object Implements IVender.deleting
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getReportDtab(ParamArray Args As Object()) As Object Implements IVender.getReportDtab
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getVenderInfoCollection(ParamArray Args As Object()) As Object Implements IVender.getVenderInfoCollection
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getVenderInfoCollection_Checked(ParamArray Args As Object()) As Object Implements IVender.getVenderInfoCollection_Checked
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getVenderInfoDataTable(ParamArray Args As Object()) As Object Implements IVender.getVenderInfoDataTable
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getVenderInfoDataTable_byVenderCode(ParamArray Args As Object()) As Object Implements IVender.getVenderInfoDataTable_byVenderCode
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function getVenderInfo_byVenderCode(ParamArray Args As Object()) As Object Implements IVender.getVenderInfo_byVenderCode
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function insert(ParamArray Args As Object()) As Object Implements IVender.insert
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
        Public Function update(ParamArray Args As Object()) As Object Implements IVender.update
            Throw New NotImplementedException("INV reports (DReport) and PUR suppliers (VenderInfo) work against the database")
        End Function
    End Class
End Namespace
