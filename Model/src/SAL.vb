Imports CustomCommon
Namespace SAL
    ''' <summary>
    ''' Declares no members, like every class in the SAL namespaces of this file, so its instances
    ''' hold no data.
    ''' </summary>
    Public Class SalNowPriceInfo
    End Class
    Public Class BuyerOrderInfo
    End Class
    Public Class BuyerOrderDetailsInfo
    End Class
End Namespace
Namespace SAL.Buyer
    Public Class MaterielCollateInfo
    End Class
End Namespace
Namespace SAL.SpecialGoods
    Public Class SpecialUnitPriceInfo
    End Class
    Public Class SpecialUnitPriceDetailsInfo
    End Class
End Namespace
Namespace SAL.Quotation
    Public Class QuotationInfo
    End Class
    Public Class QuotationDetailsInfo
    End Class
End Namespace
Namespace SAL.OutStock
    Public Class SalOutStockInfo
    End Class
    Public Class SalOutStockDetailsInfo
    End Class
End Namespace
