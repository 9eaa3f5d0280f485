Namespace SQLHelper
    Partial Public Class SqlComClass
        Public Shared Function ARP_insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function ARP_update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function ARP_delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function ARP_getNewOrderCode(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function ARP_UpdateCheckSalState(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function OrderSort_insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function updateFun(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Shared Function updateFunName(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
    End Class
End Namespace
