Namespace INV.Bill
    Public Class DINVPB
        Public Shared Function Create() As DINVPB
            Return New DINVPB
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
        Public Function getInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
        Public Function getInfoDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV documents: AJ, AK, CS, CT, PA, PB, TF and TG work against the database")
        End Function
    End Class
End Namespace
