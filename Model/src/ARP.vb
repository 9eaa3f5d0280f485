Imports CustomCommon
Namespace ARP
    Public Class OrderSort
        Public Property OrderSort As String
    End Class
End Namespace
Namespace ARP.GatherAccount
    Public Class GatherAccountInfo
        Public Property OrderSort As String
        Public Property OrderCode As String
    End Class
    Public Class GatherAccountDetailsInfo
    End Class
    Public Class ARPLCInfo
    End Class
End Namespace
