Namespace SQLHelper
    Partial Public Class SqlComClass
        Public Shared Function OrderSortNewCode(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Shared Function OrderSortMaxCode(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Shared Function BLL_Insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Shared Function BLL_Delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Shared Function BLL_CheckStatus(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
        Public Shared Function ValidateData(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("CDM: barcode settings, bill print formats and customers work against the database")
        End Function
    End Class
End Namespace
