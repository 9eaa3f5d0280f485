Namespace INV.Bill
    Public Interface IINVAK
        Function Delete(ParamArray Args As Object()) As Object
        Function Insert(ParamArray Args As Object()) As Object
        Function Update(ParamArray Args As Object()) As Object
        Function getINVAKInfoCollection(ParamArray Args As Object()) As Object
        Function getINVAKInfoDtab(ParamArray Args As Object()) As Object
    End Interface
    Public Class INVAK
        Implements IINVAK
        Public Shared Function Create() As INVAK
            Return New INVAK
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object Implements IINVAK.Delete
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object Implements IINVAK.Insert
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object Implements IINVAK.Update
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVAKInfoCollection(ParamArray Args As Object()) As Object Implements IINVAK.getINVAKInfoCollection
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getINVAKInfoDtab(ParamArray Args As Object()) As Object Implements IINVAK.getINVAKInfoDtab
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
