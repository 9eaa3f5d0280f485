Imports CustomCommon
Imports DAL.SQLHelper
Imports Model

Namespace ARP.GatherAccount
''' <summary>
''' Business layer for GatherAccount orders. Reads go through named SqlComClass messages and DAL
''' loaders. Insert, update, delete and the check-state methods first change data through
''' SqlComClass or CommonDAO, and only when that returns True do they write a log entry, whose
''' result becomes the return value.
''' </summary>
Public Class GatherAccountInfo


#Region "Create"
    Public Shared Function Create() As GatherAccountInfo
        Return New GatherAccountInfo
    End Function
#End Region
#Region "得到GatherAccount信息"
    Public Function getInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ARP.GatherAccount.GatherAccountInfo)
        Dim dao As DAL.ARP.GatherAccount.GatherAccountInfo = DAL.ARP.GatherAccount.GatherAccountInfo.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetARPGatherAccount", Filter)

        Return dao.LoadInfoCollection(dt)
    End Function
    Public Function getInfo(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Filter As String = "") As Model.ARP.GatherAccount.GatherAccountInfo

        Dim dao As DAL.ARP.GatherAccount.GatherAccountInfo = DAL.ARP.GatherAccount.GatherAccountInfo.Create()
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetARPGatherAccountInfo", OrderSort, OrderCode, Filter)

        ' The order is located by OrderSort, OrderCode and Filter through
        ' "GetARPGatherAccountInfo". LoadInfo_Detail maps the table into one model instead of a
        ' collection.
        Return dao.LoadInfo_Detail(dt)

    End Function
    Public Function insert(ByVal os As Model.ARP.GatherAccount.GatherAccountInfo, ByRef ReErr As String) As Boolean
        ' ARP_insert also receives ReErr by reference. The log step runs only when ARP_insert
        ' returns True, so a failed insert returns False and writes no log entry.
        Dim Bool As Boolean = SqlComClass.ARP_insert(os, "GetAInfo", 9, ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "OrderSort = " & os.OrderSort & ",OrderCode = " & os.OrderCode
            ' After a successful insert the logging result is returned, so True means both the
            ' insert and the log entry succeeded.
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6150_I, sysOper.soInsert, OperResult.success)
        End If
        Return Bool
    End Function
    Public Function update(ByVal OrderSort As String, ByVal OrderCode As String, ByVal os As Model.ARP.GatherAccount.GatherAccountInfo, ByRef ReErr As String) As Boolean
        ' OrderSort and OrderCode locate the stored order, while os carries the new values.
        ' ARP_update also gets ReErr by reference.
        Dim Bool As Boolean = SqlComClass.ARP_update(OrderSort, OrderCode, os, ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "OrderSort = " & os.OrderSort & ",OrderCode = " & os.OrderCode
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6150_U, sysOper.soModify, OperResult.success)
        End If
        Return Bool
    End Function
    Public Function delete(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean
        ' Code is logged as the order sort and Code1 as the order code. OrderCheckType.撤消审核 is
        ' passed along to ARP_delete together with ReErr.
        Dim Bool As Boolean = SqlComClass.ARP_delete(Code, Code1, OrderCheckType.撤消审核, ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "OrderSort = " & Code & ",OrderCode = " & Code1
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6150_D, sysOper.soDelete, OperResult.success)
        End If
        Return Bool
    End Function
    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
        ' When D is omitted it arrives as Date's default value, not the current date. Sort and D
        ' are passed to ARP_getNewOrderCode with a fixed third argument of 4.
        Return SqlComClass.ARP_getNewOrderCode(Sort, D, 4)
    End Function
    Public Function getDSInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ARP.GatherAccount.GatherAccountDetailsInfo)
        Dim dao As DAL.ARP.GatherAccount.GatherAccountDetailsInfo = DAL.ARP.GatherAccount.GatherAccountDetailsInfo.Create()

        ' Detail rows matched by Filter come from "GetARPGatherAccountS" and map to
        ' GatherAccountDetailsInfo models rather than order models.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetARPGatherAccountS", Filter)

        Return dao.LoadInfoCollection(dt)
    End Function

#End Region
    Public Function getHXInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ARP.GatherAccount.ARPLCInfo)
        Dim dao As DAL.ARP.GatherAccount.ARPLCInfo = DAL.ARP.GatherAccount.ARPLCInfo.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetARPLC", Filter)

        Return dao.LoadInfoCollection(dt)
    End Function

    Public Function UpdateCheckSalState(ByVal cSort As String, ByVal cCode As String, ByVal Code As String _
                                       , ByVal AccountType As String _
                                       , ByVal CheckDate As String _
                                       , ByVal SendName As String _
                                       , ByRef ReErr As String) As Boolean
        ' Only cSort, cCode and Code reach ARP_UpdateCheckSalState. When that call returns True, a
        ' log entry is written under bARP6150_C with soCheck.
        Dim Bool As Boolean = SqlComClass.ARP_UpdateCheckSalState(cSort, cCode, Code)
        If Bool = True Then

            '加入日志档
            Dim FieldValue As String = "OrderSort = " & cSort & ",OrderCode = " & cCode
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bARP6150_C, sysOper.soCheck, OperResult.success)
        End If
        Return Bool
    End Function
    Public Function UpdateUnGetAccountPrice(ByVal OrderSort As String, ByVal OrderCode As String, ByVal CheckBool As Boolean, ByVal AccountType As String, ByRef ReErr As String) As Boolean
        ' Sets the check status through CommonDAO under bARP6150_UC. The same function code and
        ' soCheck are logged whether CheckBool is True or False.
        Dim Bool As Boolean = CommonDAO.UpdateCheckStatus(sysFun.bARP6150_UC, OrderSort, OrderCode, CheckBool, ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "OrderSort = " & OrderSort & ",OrderCode = " & OrderCode
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bARP6150_UC, sysOper.soCheck, OperResult.success)
        End If
        Return Bool
    End Function

    Public Function ReOrderCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal AccountType As String, ByRef ReErr As String) As Boolean

    End Function
    Public Function ReOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

    End Function
    Public Function ReYsDtab(ByVal Code As String, ByVal MoneyCode As String, ByVal AccountType As String) As DataTable

        ' Each argument has its single quotes doubled before it is placed inside a quoted SQL
        ' literal, so A'B becomes A''B. Rows are matched on the column spelled GahterAccountCode.
        Dim Sql As String = "SELECT * FROM ARP_GatherAccountLC where GahterAccountCode='" & Replace(Code, "'", "''") & _
                  "' And MoneyCode='" & Replace(MoneyCode, "'", "''") & "' and AccountType='" & Replace(AccountType, "'", "''") & "'"

        Dim DMdtab As DataTable = CustomCommon.General.getData(Sql)
        Return DMdtab

    End Function
    Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String, ByVal cAccountType As String, Optional ByVal Bool As Boolean = True) As DataSet
        Dim MainSql As String = "select * from ARP_GatherAccount where OrderSort='" & Replace(OrderSort, "'", "''") & "' and OrderCode='" & Replace(OrderCode, "'", "''") & "'"

        ' Detail rows are sorted by Orderitem, so the report lists lines in item order. The same
        ' quote doubling is applied as in the main query.
        Dim DSql As String = "Select * from ARP_GatherAccountS where OrderSort='" & Replace(OrderSort, "'", "''") & "' and OrderCode='" & _
                              Replace(OrderCode, "'", "''") & "' order by Orderitem"

        ' This query matches on OrderCode alone, against GahterAccountCode, without using
        ' OrderSort.
        Dim DSql1 As String = "Select * from Arp_GatherAccountLc where GahterAccountCode='" & Replace(OrderCode, "'", "''") & "'"

        Dim Dtab As DataTable = SqlComClass.getDataTable(MainSql)
        Dim DTab1 As DataTable = SqlComClass.getDataTable(DSql)

        If DTab1 IsNot Nothing AndAlso DTab1.Rows.Count > 0 Then
            ' When SystemExchangeToDollarBool is True, UnitPriceMain in each detail row is
            ' overwritten with UnitPrice times ContactNumMain, so 2.5 and 4 give 10. Otherwise the
            ' stored value is kept.
            If CustomCommon.svrClass.SystemExchangeToDollarBool = True Then
                For i As Integer = 0 To DTab1.Rows.Count - 1
                    With DTab1
                        .Rows(i)("UnitPriceMain") = CDec(.Rows(i)("UnitPrice")) * CDec(.Rows(i)("ContactNumMain"))
                    End With
                Next
            End If
        End If

        Dim DTab2 As DataTable = SqlComClass.getDataTable(DSql1)

        Dim Ds As New DataSet
        ' The table order is fixed: detail rows at index 0, the main order at index 1 and the
        ' GahterAccountCode rows at index 2. Consumers that read by position depend on this
        ' sequence.
        Ds.Tables.Add(DTab1)
        Ds.Tables.Add(Dtab)
        Ds.Tables.Add(DTab2)

        Return Ds
    End Function
    Public Function getReportDtab(ByVal Filter As String, ByVal cAccountType As String) As DataTable

        Return Nothing
    End Function
    Public Function Report(ByVal Filter As String, ByVal cAccountType As String) As DataTable


        Return Nothing
    End Function
    Public Function SumReport(ByVal Filter As String, ByVal cAccountType As String) As DataTable
        Return Nothing
    End Function


End Class
End Namespace
