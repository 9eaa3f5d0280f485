Namespace CDM.BillPF
    Public Class BillPF
        Public Shared Function Create() As BillPF
            Return New BillPF
        End Function
        Public Function CDM(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Function LoadCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
    End Class
End Namespace
