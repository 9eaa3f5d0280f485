Imports DbHelperSQL
Namespace ARP.GatherAccount
    Public Class GatherAccountInfo
        Public Shared Function Create() As GatherAccountInfo
            Return New GatherAccountInfo
        End Function
        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Model.ARP.GatherAccount.GatherAccountInfo)
            Return ModelLoader.LoadCollection(Of Model.ARP.GatherAccount.GatherAccountInfo)(Dtab)
        End Function
        ''' <summary>
        ''' The first receipt of Dtab with its detail lines and write-off rows; Nothing when Dtab is empty.
        ''' </summary>
        Public Function LoadInfo_Detail(ByVal Dtab As DataTable) As Model.ARP.GatherAccount.GatherAccountInfo
            ' Only the first row of Dtab is used; further rows are ignored.
            Dim Info As Model.ARP.GatherAccount.GatherAccountInfo = ModelLoader.LoadFirst(Of Model.ARP.GatherAccount.GatherAccountInfo)(Dtab)
            If Info Is Nothing Then Return Nothing
            ' Detail lines are matched on both the receipt's OrderSort and OrderCode and come back
            ' in OrderItem order.
            Info.Details = ModelLoader.LoadCollection(Of Model.ARP.GatherAccount.GatherAccountDetailsInfo)(DbHelper.Query("select * from ARP_GatherAccountS where OrderSort=@p0 and OrderCode=@p1 order by OrderItem", Info.OrderSort, Info.OrderCode))
            ' Write-off rows are matched on OrderCode alone, through the column GahterAccountCode,
            ' without OrderSort.
            Info.LCs = ModelLoader.LoadCollection(Of Model.ARP.GatherAccount.ARPLCInfo)(DbHelper.Query("select * from ARP_GatherAccountLC where GahterAccountCode=@p0", Info.OrderCode))
            Return Info
        End Function
    End Class
    Public Class GatherAccountDetailsInfo
        Public Shared Function Create() As GatherAccountDetailsInfo
            Return New GatherAccountDetailsInfo
        End Function
        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Model.ARP.GatherAccount.GatherAccountDetailsInfo)
            Return ModelLoader.LoadCollection(Of Model.ARP.GatherAccount.GatherAccountDetailsInfo)(Dtab)
        End Function
    End Class
    Public Class ARPLCInfo
        Public Shared Function Create() As ARPLCInfo
            Return New ARPLCInfo
        End Function
        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Model.ARP.GatherAccount.ARPLCInfo)
            ' Each row of Dtab becomes one model in the returned collection.
            Return ModelLoader.LoadCollection(Of Model.ARP.GatherAccount.ARPLCInfo)(Dtab)
        End Function
    End Class
End Namespace
