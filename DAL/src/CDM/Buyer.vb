Namespace CDM.Buyer
    Public Class BuyerInfo
        Public Shared Function Create() As BuyerInfo
            Return New BuyerInfo
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Function UpdateInfo(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
    End Class
End Namespace
