Namespace INV.BaseSetting
    Public Class DINVST
        Public Shared Function Create() As DINVST
            Return New DINVST
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
        Public Function getInfo(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("INV base settings: items (INVMA), SS, ST and SU work against the database")
        End Function
    End Class
End Namespace
