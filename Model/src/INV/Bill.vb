Imports CustomCommon
Namespace INV.Bill
    Public Class INVAJInfo
        Public Property cAJ01 As String
        Public Property cAJ02 As String
        Public Property cAJ04 As String
        Public Property cAJ07 As String
        Public Property cAJ03 As String
        Public Property dAJ06 As Date
        Public Property dMM01 As Date
        Public Property cUS01 As String
        Public Property cCH01 As String
        Public Property dCH06 As Date
        Public Property iState As Integer
    End Class
    Public Class INVAJInfoCollection
        Inherits ObjectCollection(Of INVAJInfo)
    End Class
    Public Class INVAKInfo
    End Class
    Public Class INVAKInfoCollection
        Inherits ObjectCollection(Of INVAKInfo)
    End Class
    Public Class INVCSInfo
    End Class
    Public Class INVCSInfoCollection
        Inherits ObjectCollection(Of INVCSInfo)
    End Class
    Public Class INVCTInfo
    End Class
    Public Class INVCTInfoCollection
        Inherits ObjectCollection(Of INVCTInfo)
    End Class
    Public Class INVPAInfo
    End Class
    Public Class INVPAInfoCollection
        Inherits ObjectCollection(Of INVPAInfo)
    End Class
    Public Class INVPBInfo
    End Class
    Public Class INVPBInfoCollection
        Inherits ObjectCollection(Of INVPBInfo)
    End Class
    Public Class INVTFInfo
    End Class
    Public Class INVTFInfoCollection
        Inherits ObjectCollection(Of INVTFInfo)
    End Class
    Public Class INVTGInfo
    End Class
    Public Class INVTGInfoCollection
        Inherits ObjectCollection(Of INVTGInfo)
    End Class
End Namespace
