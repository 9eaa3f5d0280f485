Namespace INV.Bill
    Public Class DINVTF
        Public Shared Function Create() As DINVTF
            Return New DINVTF
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function UpdateStock(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getInfo(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getNewOrderCode_byOrderSort(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDSet(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getReportDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
