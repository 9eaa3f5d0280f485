Namespace INV.Bill
    Public Interface IINVPA
        Function Delete(ParamArray Args As Object()) As Object
        Function Insert(ParamArray Args As Object()) As Object
        Function RePpperLimitBool(ParamArray Args As Object()) As Object
        Function Update(ParamArray Args As Object()) As Object
        Function UpdateStockOnHandTable(ParamArray Args As Object()) As Object
        Function getINVPAInfoCollection(ParamArray Args As Object()) As Object
        Function getInfo(ParamArray Args As Object()) As Object
        Function getNewOrderCode(ParamArray Args As Object()) As Object
        Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object
        Function getReportDSet(ParamArray Args As Object()) As Object
        Function getReportDtab(ParamArray Args As Object()) As Object
    End Interface
    Public Class INVPA
        Implements IINVPA
        Public Shared Function Create() As INVPA
            Return New INVPA
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object Implements IINVPA.Delete
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object Implements IINVPA.Insert
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function RePpperLimitBool(ParamArray Args As Object()) As Object Implements IINVPA.RePpperLimitBool
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object Implements IINVPA.Update
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function UpdateStockOnHandTable(ParamArray Args As Object()) As Object Implements IINVPA.UpdateStockOnHandTable
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVPAInfoCollection(ParamArray Args As Object()) As Object Implements IINVPA.getINVPAInfoCollection
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getInfo(ParamArray Args As Object()) As Object Implements IINVPA.getInfo
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode(ParamArray Args As Object()) As Object Implements IINVPA.getNewOrderCode
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object Implements IINVPA.getNewOrderCode_byOrderSort
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDSet(ParamArray Args As Object()) As Object Implements IINVPA.getReportDSet
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDtab(ParamArray Args As Object()) As Object Implements IINVPA.getReportDtab
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
