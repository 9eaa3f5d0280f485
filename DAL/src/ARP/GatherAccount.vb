Namespace ARP.GatherAccount
    Public Class GatherAccountInfo
        Public Shared Function Create() As GatherAccountInfo
            Return New GatherAccountInfo
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
        Public Function LoadInfo_Detail(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
    End Class
    Public Class GatherAccountDetailsInfo
        Public Shared Function Create() As GatherAccountDetailsInfo
            Return New GatherAccountDetailsInfo
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
    End Class
    Public Class ARPLCInfo
        Public Shared Function Create() As ARPLCInfo
            Return New ARPLCInfo
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("ARP: order sorts and gather accounts (receipts) work against the database")
        End Function
    End Class
End Namespace
