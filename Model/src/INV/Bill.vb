
Imports CustomCommon
Namespace INV.Bill
    ''' <summary>
    ''' One line of an AJ stock adjustment: the header fields, repeated on every line, and the
    ''' goods, the stock and the quantity (signed) that posting adds to that stock.
    ''' </summary>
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
        Public Property cGoodsCode As String
        Public Property cStockCode As String
        Public Property iQty As Decimal
    End Class
    Public Class INVAJInfoCollection
        Inherits ObjectCollection(Of INVAJInfo)
    End Class
    Public Class INVAKInfo
        Public Property cAK01 As String
        Public Property cAK02 As String
        Public Property cAK03 As String
    End Class
    Public Class INVAKInfoCollection
        Inherits ObjectCollection(Of INVAKInfo)
    End Class
    ''' <summary>
    ''' One line of a CS stock-count sheet: iQty is the counted difference that the adjustment
    ''' built from the sheet posts.
    ''' </summary>
    Public Class INVCSInfo
        Public Property cCS01 As String
        Public Property cCS03 As String
        Public Property dCS06 As Date
        Public Property cCS09 As String
        Public Property cCS10 As String
        Public Property dCS11 As Date
        Public Property cCS12 As String
        Public Property cGoodsCode As String
        Public Property cStockCode As String
        Public Property iQty As Decimal
    End Class
    Public Class INVCSInfoCollection
        Inherits ObjectCollection(Of INVCSInfo)
    End Class
    Public Class INVCTInfo
        Public Property cCT01 As String
        Public Property cCT02 As String
        Public Property cCT03 As String
    End Class
    Public Class INVCTInfoCollection
        Inherits ObjectCollection(Of INVCTInfo)
    End Class
    ''' <summary>
    ''' One line of a PA other receipt: posting adds iQty to the stock.
    ''' </summary>
    Public Class INVPAInfo
        Public Property cPA01 As String
        Public Property cPA03 As String
        Public Property cGoodsCode As String
        Public Property cStockCode As String
        Public Property iQty As Decimal
    End Class
    Public Class INVPAInfoCollection
        Inherits ObjectCollection(Of INVPAInfo)
    End Class
    Public Class INVPBInfo
        Public Property cPB01 As String
        Public Property cPB02 As String
        Public Property cPB03 As String
    End Class
    Public Class INVPBInfoCollection
        Inherits ObjectCollection(Of INVPBInfo)
    End Class
    ''' <summary>
    ''' One line of a TF transfer: posting moves iQty from cStockCode to cInStockCode.
    ''' </summary>
    Public Class INVTFInfo
        Public Property cTF01 As String
        Public Property cTF03 As String
        Public Property cGoodsCode As String
        Public Property cStockCode As String
        Public Property cInStockCode As String
        Public Property iQty As Decimal
    End Class
    Public Class INVTFInfoCollection
        Inherits ObjectCollection(Of INVTFInfo)
    End Class
    Public Class INVTGInfo
        Public Property cTG01 As String
        Public Property cTG02 As String
        Public Property cTG03 As String
    End Class
    Public Class INVTGInfoCollection
        Inherits ObjectCollection(Of INVTGInfo)
    End Class
End Namespace
