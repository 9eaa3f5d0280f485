Imports CustomCommon
Namespace PUR
    ''' <summary>
    ''' Declares no members, like every PUR class here before VenderInfo, so its instances carry no
    ''' data.
    ''' </summary>
    Public Class OrderSort
    End Class
    Public Class PurNowPriceInfo
    End Class
End Namespace
Namespace PUR.Inventory
    Public Class StockOrderInfo
    End Class
    Public Class StockOrderDetailsInfo
    End Class
End Namespace
Namespace PUR.Purchase
    Public Class PurchaseInfo
    End Class
    Public Class PurchaseDetailsInfo
    End Class
End Namespace
Namespace PUR.Request
    Public Class RequestInfo
    End Class
    Public Class RequestDetailsInfo
    End Class
End Namespace
Namespace PUR.Vender
    Public Class VenderInfo
        Public Property cVenderCode As String
        Public Property cVenderName As String
        ''' <summary>
        ''' iCheckStatus is a Short and iTax a Decimal; this class enforces no range on either.
        ''' </summary>
        Public Property iCheckStatus As Short
        Public Property cTaxType As String
        Public Property iTax As Decimal
        ''' <summary>
        ''' Both scores are plain Decimals with no scale or bounds set here.
        ''' </summary>
        Public Property iDeliveryScore As Decimal
        Public Property iQualityScore As Decimal
        Public Property cLevel As String
    End Class
End Namespace
