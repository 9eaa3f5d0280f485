Imports CustomCommon
Namespace INV.BaseSetting
    ''' <summary>
    ''' An item of the item master (table INVMA), keyed by its goods code cMA06.
    ''' </summary>
    Public Class INVMAInfo
        Public Property cMA06 As String
        Public Property cGoodsName As String
        ''' <summary>The base unit, whose rate is 1.</summary>
        Public Property cUnit As String
        Public Property cBzUnit As String
        ''' <summary>The main supplier.</summary>
        Public Property cVenderCode As String
        Public Property bBatch As Boolean
        Public Property bControl As Boolean
        Public Property bInControl As Boolean
        ''' <summary>Issues may go beyond the stock on hand.</summary>
        Public Property bExcessPay As Boolean
        ''' <summary>The highest stock receipts may reach; 0 sets no limit.</summary>
        Public Property iMaxNum As Decimal
        Public Property iSafeNum As Decimal
        Public Property iPrice As Decimal
        ''' <summary>The management state: an INVST cdpid.</summary>
        Public Property cdpid As String
    End Class
    Public Class INVMAInfoCollection
        Inherits ObjectCollection(Of INVMAInfo)
    End Class
    Public Class INVSSInfo
        Public Property Code As String
        Public Property Name As String
    End Class
    Public Class INVSSInfoCollection
        Inherits ObjectCollection(Of INVSSInfo)
    End Class
    Public Class INVSTInfo
        Public Property cdpid As String
        Public Property cdpName As String
    End Class
    Public Class INVSTInfoCollection
        Inherits ObjectCollection(Of INVSTInfo)
    End Class
    ''' <summary>
    ''' A unit of an item: one cUnit holds iRate of the item's base unit.
    ''' </summary>
    Public Class INVSUInfo
        Public Property cGoodsCode As String
        Public Property cUnit As String
        Public Property iRate As Decimal
    End Class
End Namespace
