Imports CustomCommon
Namespace ARP
    Public Class OrderSort
        Public Property OrderSort As String
        Public Property OrderSortName As String
    End Class
End Namespace
Namespace ARP.GatherAccount
    ''' <summary>
    ''' A receipt (table ARP_GatherAccount) with its detail lines and its write-off (LC) rows.
    ''' </summary>
    Public Class GatherAccountInfo
        Public Property OrderSort As String
        Public Property OrderCode As String
        Public Property OrderDate As Date
        Public Property BuyerCode As String
        Public Property OrderType As Integer
        Public Property CheckBool As Boolean
        Public Property CheckPsn As String
        Public Property Details As New ObjectCollection(Of GatherAccountDetailsInfo)
        Public Property LCs As New ObjectCollection(Of ARPLCInfo)
    End Class
    Public Class GatherAccountDetailsInfo
        Public Property OrderSort As String
        Public Property OrderCode As String
        Public Property OrderItem As Integer
        Public Property UnitPrice As Decimal
        Public Property ContactNumMain As Decimal
        Public Property UnitPriceMain As Decimal
    End Class
    ''' <summary>
    ''' A write-off row: the receipt (GahterAccountCode, its order code) against the order it settles.
    ''' </summary>
    Public Class ARPLCInfo
        Public Property GahterAccountCode As String
        Public Property OrderSort As String
        Public Property OrderCode As String
        Public Property MoneyCode As String
        Public Property AccountType As String
    End Class
End Namespace
