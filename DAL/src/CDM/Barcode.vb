Namespace CDM.Barcode
    Public Class Barcode1
        Public Shared Function Create() As Barcode1
            Return New Barcode1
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
    End Class
    Public Class Barcode2
        Public Shared Function Create() As Barcode2
            Return New Barcode2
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
    End Class
End Namespace
