Namespace INV.Bill
    Public Interface IINVCT
        Function Delete(ParamArray Args As Object()) As Object
        Function Insert(ParamArray Args As Object()) As Object
        Function Update(ParamArray Args As Object()) As Object
        Function getINVCTInfoCollection(ParamArray Args As Object()) As Object
        Function getINVCTInfoDtab(ParamArray Args As Object()) As Object
    End Interface
    Public Class INVCT
        Implements IINVCT
        Public Shared Function Create() As INVCT
            Return New INVCT
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object Implements IINVCT.Delete
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object Implements IINVCT.Insert
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object Implements IINVCT.Update
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVCTInfoCollection(ParamArray Args As Object()) As Object Implements IINVCT.getINVCTInfoCollection
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVCTInfoDtab(ParamArray Args As Object()) As Object Implements IINVCT.getINVCTInfoDtab
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
