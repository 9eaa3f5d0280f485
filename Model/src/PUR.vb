Imports CustomCommon
Namespace PUR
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
    End Class
End Namespace
