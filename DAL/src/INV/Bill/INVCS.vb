Namespace INV.Bill
    Public Interface IINVCS
        Function Delete(ParamArray Args As Object()) As Object
        Function Insert(ParamArray Args As Object()) As Object
        Function InsertResult(ParamArray Args As Object()) As Object
        Function ReOrderUnCheckedDol(ParamArray Args As Object()) As Object
        Function Update(ParamArray Args As Object()) As Object
        Function addDboperationList(ParamArray Args As Object()) As Object
        Function getINVCSInfoCollection(ParamArray Args As Object()) As Object
        Function getInfo(ParamArray Args As Object()) As Object
        Function getNewOrderCode(ParamArray Args As Object()) As Object
        Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object
        Function getReportDSet(ParamArray Args As Object()) As Object
        Function getReportDtab(ParamArray Args As Object()) As Object
    End Interface
    Public Class INVCS
        Implements IINVCS
        Public Shared Function Create() As INVCS
            Return New INVCS
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object Implements IINVCS.Delete
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object Implements IINVCS.Insert
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function InsertResult(ParamArray Args As Object()) As Object Implements IINVCS.InsertResult
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function ReOrderUnCheckedDol(ParamArray Args As Object()) As Object Implements IINVCS.ReOrderUnCheckedDol
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object Implements IINVCS.Update
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function addDboperationList(ParamArray Args As Object()) As Object Implements IINVCS.addDboperationList
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVCSInfoCollection(ParamArray Args As Object()) As Object Implements IINVCS.getINVCSInfoCollection
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getInfo(ParamArray Args As Object()) As Object Implements IINVCS.getInfo
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode(ParamArray Args As Object()) As Object Implements IINVCS.getNewOrderCode
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object Implements IINVCS.getNewOrderCode_byOrderSort
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDSet(ParamArray Args As Object()) As Object Implements IINVCS.getReportDSet
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDtab(ParamArray Args As Object()) As Object Implements IINVCS.getReportDtab
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
