Imports DbHelperSQL
Imports Model.ARP.GatherAccount
Namespace SQLHelper
    Partial Public Class SqlComClass
#Region "ARP receipts"
        ''' <summary>
        ''' Saves a new receipt with its lines in one transaction. TakenSqlName names the query that
        ''' finds a receipt by sort and code: when it finds one, the code is taken and ReErr says so.
        ''' OrderType is the type the receipt is kept under (9 for the receipts the BLL saves).
        ''' </summary>
        Public Shared Function ARP_insert(ByVal Info As GatherAccountInfo, ByVal TakenSqlName As String, ByVal OrderType As Integer, ByRef ReErr As String) As Boolean
            If MessageSqlDataTable(TakenSqlName, Info.OrderSort, Info.OrderCode).Rows.Count > 0 Then
                ReErr = "单据 " & Info.OrderSort & "-" & Info.OrderCode & " 已存在！"
                Return False
            End If
            Info.OrderType = OrderType
            Dim List As New DbOperationList
            List.Add(DbHelper.InsertOperation("ARP_GatherAccount", Info))
            AddARPLines(List, Info)
            Return DbHelper.ExecuteList(List, ReErr)
        End Function

        ''' <summary>
        ''' Rewrites the receipt OrderSort-OrderCode from Info, its lines replaced by Info's.
        ''' </summary>
        Public Shared Function ARP_update(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Info As GatherAccountInfo, ByRef ReErr As String) As Boolean
            Info.OrderSort = OrderSort
            Info.OrderCode = OrderCode
            Dim List As New DbOperationList
            List.Add(DbHelper.UpdateOperation("ARP_GatherAccount", Info, "OrderSort", "OrderCode"))
            AddARPLines(List, Info)
            Return DbHelper.ExecuteList(List, ReErr)
        End Function

        ''' <summary>
        ''' Deletes the receipt with its lines. State is the check state a receipt must be in to go
        ''' (4, OrderCheckType.撤消审核: not checked); a checked receipt stays and ReErr says so.
        ''' </summary>
        Public Shared Function ARP_delete(ByVal OrderSort As String, ByVal OrderCode As String, ByVal State As OrderCheckType, ByRef ReErr As String) As Boolean
            Dim Checked As Object = DbHelper.ExecuteScalar("select CheckBool from ARP_GatherAccount where OrderSort=@p0 and OrderCode=@p1", OrderSort, OrderCode)
            If Checked Is Nothing Then ReErr = "单据 " & OrderSort & "-" & OrderCode & " 不存在！" : Return False
            If State = OrderCheckType.撤消审核 AndAlso CBool(Checked) Then ReErr = "单据 " & OrderSort & "-" & OrderCode & " 已审核，不能删除！" : Return False
            Dim List As New DbOperationList
            List.Add("delete from ARP_GatherAccountS where OrderSort=@p0 and OrderCode=@p1", OrderSort, OrderCode)
            List.Add("delete from ARP_GatherAccountLC where GahterAccountCode=@p0", OrderCode)
            List.Add("delete from ARP_GatherAccount where OrderSort=@p0 and OrderCode=@p1", OrderSort, OrderCode)
            Return DbHelper.ExecuteList(List, ReErr)
        End Function

        ''' <summary>
        ''' Sort-yyyyMM-serial: the month of D (of today when D is not given), and a serial of
        ''' SerialLen digits one past the highest of that sort and month.
        ''' </summary>
        Public Shared Function ARP_getNewOrderCode(ByVal Sort As String, ByVal D As Date, ByVal SerialLen As Integer) As String
            If D = Nothing Then D = Today
            Dim Prefix As String = Sort & "-" & D.ToString("yyyyMM") & "-"
            Dim Last As String = CStr(DbHelper.ExecuteScalar("select max(OrderCode) from ARP_GatherAccount where OrderSort=@p0 and left(OrderCode, @p1)=@p2 and length(OrderCode)=@p3",
                                                             Sort, Prefix.Length, Prefix, Prefix.Length + SerialLen))
            Dim Serial As Integer = If(Last Is Nothing, 0, CInt(Last.Substring(Prefix.Length)))
            Return Prefix & (Serial + 1).ToString().PadLeft(SerialLen, "0"c)
        End Function

        ''' <summary>
        ''' Marks the receipt checked by CheckPsn.
        ''' </summary>
        Public Shared Function ARP_UpdateCheckSalState(ByVal OrderSort As String, ByVal OrderCode As String, ByVal CheckPsn As String) As Boolean
            Return DbHelper.Execute("update ARP_GatherAccount set CheckBool=true, CheckPsn=@p2 where OrderSort=@p0 and OrderCode=@p1", OrderSort, OrderCode, CheckPsn) > 0
        End Function

        Private Shared Sub AddARPLines(ByVal List As DbOperationList, ByVal Info As GatherAccountInfo)
            List.Add("delete from ARP_GatherAccountS where OrderSort=@p0 and OrderCode=@p1", Info.OrderSort, Info.OrderCode)
            List.Add("delete from ARP_GatherAccountLC where GahterAccountCode=@p0", Info.OrderCode)
            For Each Line As GatherAccountDetailsInfo In Info.Details
                Line.OrderSort = Info.OrderSort
                Line.OrderCode = Info.OrderCode
                List.Add(DbHelper.InsertOperation("ARP_GatherAccountS", Line))
            Next
            For Each LC As ARPLCInfo In Info.LCs
                LC.GahterAccountCode = Info.OrderCode
                List.Add(DbHelper.InsertOperation("ARP_GatherAccountLC", LC))
            Next
        End Sub
#End Region

#Region "Order sorts"
        ''' <summary>
        ''' Adds the order sort; False when the row is refused, as for a sort already there.
        ''' </summary>
        Public Shared Function OrderSort_insert(ByVal os As Model.ARP.OrderSort) As Boolean
            Return DbHelper.ExecuteList(New DbOperationList From {DbHelper.InsertOperation("ARP_OrderSort", os)}, "")
        End Function

        ''' <summary>
        ''' Brings the function list to the order sorts: an entry for each sort, none for a sort gone.
        ''' </summary>
        Public Shared Sub updateFun()
            DbHelper.Execute("delete from ARP_OrderSortFun where OrderSort not in (select OrderSort from ARP_OrderSort);" &
                             "insert into ARP_OrderSortFun (OrderSort) select OrderSort from ARP_OrderSort where OrderSort not in (select OrderSort from ARP_OrderSortFun)")
        End Sub

        ''' <summary>
        ''' Names each function list entry after its order sort.
        ''' </summary>
        Public Shared Sub updateFunName()
            DbHelper.Execute("update ARP_OrderSortFun f set FunName=o.OrderSortName from ARP_OrderSort o where o.OrderSort=f.OrderSort")
        End Sub
#End Region
    End Class
End Namespace
