Imports CustomCommon
Namespace CDM.Barcode
    ''' <summary>
    ''' Plain data holder; nothing here checks the three strings, and any of them may be Nothing.
    ''' </summary>
    Public Class Barcode1Info
        Public Property cMC01 As String
        Public Property cMC02 As String
        Public Property cMC03 As String
    End Class
    ''' <summary>
    ''' Adds no members of its own; all its behaviour comes from ObjectCollection(Of Barcode1Info).
    ''' </summary>
    Public Class Barcode1InfoCollection
        Inherits ObjectCollection(Of Barcode1Info)
    End Class
    Public Class Barcode2Info
        Public Property bc2id As String
        ''' <summary>
        ''' Pic1 to Pic5 hold raw bytes with no size or format check in this class, and each may be
        ''' Nothing.
        ''' </summary>
        Public Property Pic1 As Byte()
        Public Property Pic2 As Byte()
        Public Property Pic3 As Byte()
        Public Property Pic4 As Byte()
        Public Property Pic5 As Byte()
    End Class
    Public Class Barcode2InfoCollection
        Inherits ObjectCollection(Of Barcode2Info)
    End Class
End Namespace
Namespace CDM.BillPF
    Public Class BillPFInfo
        Public Property OrderSort As String
        Public Property OrderCode As String
        Public Property PFName As String
    End Class
    Public Class BillPFInfoCollection
        Inherits ObjectCollection(Of BillPFInfo)
    End Class
End Namespace
Namespace CDM.Buyer
    Public Class BuyerInfo
        Public Property BuyerCode As String
        Public Property BuyerName As String
        Public Property BuyerShort As String
        ''' <summary>
        ''' BuyerSign is a Short, unlike the string fields around it, and no range is enforced here.
        ''' </summary>
        Public Property BuyerSign As Short
        Public Property TaxType As String
    End Class
End Namespace
