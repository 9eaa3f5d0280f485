Namespace ARP
    Public Class OrderSort
        Public Shared Function Create() As OrderSort
            Return New OrderSort
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Function update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
    End Class
End Namespace
