Namespace INV.Bill
    Public Interface IINVAJ
        Function Delete(ParamArray Args As Object()) As Object
        Function Insert(ParamArray Args As Object()) As Object
        Function Update(ParamArray Args As Object()) As Object
        Function UpdateStockOnHandTable(ParamArray Args As Object()) As Object
        Function getINVAJInfoCollection(ParamArray Args As Object()) As Object
        Function getInfo(ParamArray Args As Object()) As Object
        Function getNewOrderCode(ParamArray Args As Object()) As Object
        Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object
        Function getReportDSet(ParamArray Args As Object()) As Object
        Function getReportDtab(ParamArray Args As Object()) As Object
    End Interface
    Public Class INVAJ
        Implements IINVAJ
        Public Shared Function Create() As INVAJ
            Return New INVAJ
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object Implements IINVAJ.Delete
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object Implements IINVAJ.Insert
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object Implements IINVAJ.Update
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function UpdateStockOnHandTable(ParamArray Args As Object()) As Object Implements IINVAJ.UpdateStockOnHandTable
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVAJInfoCollection(ParamArray Args As Object()) As Object Implements IINVAJ.getINVAJInfoCollection
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getInfo(ParamArray Args As Object()) As Object Implements IINVAJ.getInfo
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode(ParamArray Args As Object()) As Object Implements IINVAJ.getNewOrderCode
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object Implements IINVAJ.getNewOrderCode_byOrderSort
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDSet(ParamArray Args As Object()) As Object Implements IINVAJ.getReportDSet
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDtab(ParamArray Args As Object()) As Object Implements IINVAJ.getReportDtab
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
