Imports CustomCommon
Namespace CDM.Barcode
    Public Class Barcode1Info
    End Class
    Public Class Barcode1InfoCollection
        Inherits ObjectCollection(Of Barcode1Info)
    End Class
    Public Class Barcode2Info
    End Class
    Public Class Barcode2InfoCollection
        Inherits ObjectCollection(Of Barcode2Info)
    End Class
End Namespace
Namespace CDM.BillPF
    Public Class BillPFInfo
    End Class
    Public Class BillPFInfoCollection
        Inherits ObjectCollection(Of BillPFInfo)
    End Class
End Namespace
Namespace CDM.Buyer
    Public Class BuyerInfo
        Public Property BuyerCode As String
        Public Property BuyerName As String
    End Class
End Namespace
