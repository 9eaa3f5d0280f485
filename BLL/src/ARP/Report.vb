Imports CustomCommon
Imports DAL.SQLHelper
Imports Model

Namespace ARP
''' <summary>
''' Receivable and payable report entry points. Each method apart from Create returns Nothing for
''' any arguments, so a caller that binds the result has to handle a Nothing DataTable.
''' </summary>
Public Class Report
#Region "Create"
    ''' <summary>
    ''' Returns a new instance. The class has no fields, so any instance behaves the same as
    ''' another.
    ''' </summary>
    Public Shared Function Create() As Report
        Return New Report
    End Function
#End Region
#Region "应收账款明细报表"
    Public Function ReceivableAccountDtab(ByVal Filter As String) As DataTable
        Return Nothing
    End Function
#End Region
#Region "收款明细报表"
    Public Function ReceivablePayDtab(ByVal Filter As String) As DataTable
        Return Nothing
    End Function

#End Region
#Region "客户对帐表"
    Public Function BuyerStatementsDtab(ByVal Filter As String, ByVal Filter1 As String) As DataTable
        Return Nothing
    End Function
#End Region
#Region "供应商对帐表"
    ''' <summary>
    ''' Takes the same two filter strings as BuyerStatementsDtab, in the same order.
    ''' </summary>
    Public Function VenderStatementsDtab(ByVal Filter As String, ByVal Filter1 As String) As DataTable
        Return Nothing
    End Function

#End Region
#Region "应收账款帐龄分析表"
    ''' <summary>
    ''' 每条信息--答案
    ''' T收款金额：=tgetaccount("HL",cmoney,datevalue,ccode,cOrderSort,cOrderCode,1)
    ''' Tt账面应收款：=Tgetaccount("TL",cmoney,datevalue,ccode,cOrderSort,cOrderCode,0)
    ''' @t账面应收款–=@tgetaccount("HL",cmoney,datevalue,ccode,cOrderSort,cOrderCode,0)
    ''' @t+1账面应收款--=@t+1getaccount("TL",cmoney,datevalue,ccode,cOrderSort,cOrderCode,0)
    ''' </summary>
    ''' <param name="DateStr">报表日期</param>
    ''' <param name="Dw">等级</param>
    ''' <param name="Dtab">报表数据</param>
    ''' <param name="Filter">过滤条件</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAccountAgeDtab(ByVal DateStr As String, ByVal Dw As String, ByVal Dtab As DataTable, ByVal Filter As String _
                                                    , Optional ByVal AccountDateBool As Boolean = False) As DataTable

        Return Nothing
    End Function
#End Region
#Region "应付账款帐龄分析表"
    ''' <summary>
    ''' Has the same parameter list as GetAccountAgeDtab, with AccountDateBool also defaulting to
    ''' False.
    ''' </summary>
    Public Function PayAccountAgeDtab(ByVal DateStr As String, ByVal Dw As String, ByVal Dtab As DataTable, ByVal Filter As String _
                                                   , Optional ByVal AccountDateBool As Boolean = False) As DataTable

        Return Nothing
    End Function
#End Region
#Region "应收账款月汇总表"
    ''' <summary>
    ''' 每月信息汇总（上月0.5，这月1，汇总0.5）
    ''' </summary>
    ''' <param name="GroupType">类型“Month”、“date”</param>
    ''' <param name="date1">开始日期</param>
    ''' <param name="date2">结束日期</param>
    ''' <param name="Filter">过滤条件</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReceivableAccountSumDtab(ByVal GroupType As String, ByVal date1 As String, ByVal date2 As String, ByVal Filter As String) As DataTable

        Return Nothing
    End Function
#End Region
#Region "应付账款月汇总表"
    ''' <summary>
    ''' 每月信息汇总（上月0.5，这月1，汇总0.5）
    ''' </summary>
    ''' <param name="GroupType">类型“Month”、“date”</param>
    ''' <param name="date1">开始日期</param>
    ''' <param name="date2">结束日期</param>
    ''' <param name="Filter">过滤条件</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReceivablePaySumDtab(ByVal GroupType As String, ByVal date1 As String, ByVal date2 As String, ByVal Filter As String) As DataTable

        ' Has the same GroupType, date1, date2 and Filter parameters as ReceivableAccountSumDtab.
        Return Nothing
    End Function
#End Region

#Region "应收款所截止的各个日期的金额"
    Public Function GetSafetyDtab(ByVal Filter As String) As DataTable
        Return Nothing
    End Function
#End Region

#Region "应付款所截止的各个日期的金额"
    ''' <summary>
    ''' Takes a single Filter, like GetSafetyDtab.
    ''' </summary>
    Public Function PaySafetyDtab(ByVal Filter As String) As DataTable
        Return Nothing
    End Function
#End Region

End Class
End Namespace
