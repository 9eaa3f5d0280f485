Imports CustomCommon
Imports CustomCommon.Common

#Region "SAL"
Namespace SAL.OutStock
''' <summary>
''' Operations on sales outbound order headers. Each method returns a fixed value and never assigns
''' its ByRef ReErr, so ReErr keeps whatever the caller passed in.
''' </summary>
Public Class SalOutStockInfo

    ''' <summary>
    ''' 实例.
    ''' </summary>
    Public Shared Function Create() As SalOutStockInfo

        Return New SalOutStockInfo
    End Function

    ''' <summary>
    ''' 通过过滤API条件获取所有销售网格单头集合
    ''' </summary>
    ''' <param name="Filter">API过滤条件</param>
    ''' <returns>销售网格单头集合</returns>
    Public Function getSalOutStockInfoCollection(Optional ByVal Filter As String = "", Optional ByRef ReErr As String = "") As ObjectCollection(Of Model.SAL.OutStock.SalOutStockInfo)

        ' Returns Nothing for any Filter rather than an empty collection. Callers must check for
        ' Nothing before iterating.
        Return Nothing
    End Function

    ''' <summary>
    ''' 通过过滤API条件获取所有销售网格单头集合
    ''' </summary>
    ''' <param name="Filter">API过滤条件</param>
    ''' <returns>销售网格单头集合</returns>
    Public Function getInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.SAL.OutStock.SalOutStockInfo)

        Return Nothing
    End Function

    ''' <summary>
    ''' 通过指定编码获取销售网格单头
    ''' </summary>
    ''' <param name="OrderCode">指定编码</param>
    ''' <param name="Filter">API过滤条件</param>
    ''' <returns>销售网格单头</returns>
    Public Function getInfo(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Filter As String = "", Optional ByRef ReErr As String = "") As Model.SAL.OutStock.SalOutStockInfo

        ' Returns Nothing whether or not OrderSort and OrderCode match an order. ReErr is left
        ' unchanged, so the two cases cannot be told apart.
        Return Nothing
    End Function

    ''' <summary>
    ''' 删除销售网格单头
    ''' 
    ''' </summary>
    ''' <param name="Code">指定编码</param>
    ''' <returns>操作是否成功</returns>
    Public Function delete(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean

        ' Always reports success without reading Code or Code1.
        Return True
    End Function

    ''' <summary>
    ''' 插入销售网格单头
    ''' </summary>
    ''' <param name="os">销售网格单头数据模型</param>
    ''' <returns>操作是否成功</returns>
    Public Function insert(ByVal os As Model.SAL.OutStock.SalOutStockInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' 更新销售网格单头
    ''' </summary>
    ''' <param name="os">销售网格单头数据模型</param>
    ''' <returns>操作是否成功</returns>
    Public Function update(ByVal os As Model.SAL.OutStock.SalOutStockInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' 获取新产生的编码
    ''' </summary>
    ''' <returns></returns>
    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String

        ' Returns Nothing for any Sort. D defaults to Nothing, which for Date is its default value
        ' rather than a null.
        Return Nothing
    End Function

    ''' <summary>
    ''' 更新订单状态以及修改一些订单信息
    ''' </summary>
    ''' <param name="OrderSort">订单类型</param>
    ''' <param name="OrderCode">订单编号</param>
    ''' <param name="Psn">账号</param>
    ''' <param name="CheckedDate">审核|批准日期</param>
    ''' <param name="State">订单状态</param>
    ''' <returns>操作是否成功</returns>
    Public Function UpdateOrderState(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Psn As String, ByVal CheckedDate As String, ByVal State As CustomCommon.OrderCheckType, ByVal LevelCheck As Model.ADM.LevelCheck.LevelCheckInfo, ByVal levelCount As Integer, ByVal BuyerCode As String, ByVal Items As ObjectCollection(Of Model.SAL.OutStock.SalOutStockDetailsInfo)) As Boolean

        ' Always True regardless of State, LevelCheck, levelCount, BuyerCode or Items. An approval
        ' flow that branches on this result always takes the success path.
        Return True
    End Function

    ''' <summary>
    ''' 订单取消审核
    ''' </summary>
    ''' <param name="OrderSort">订单类型</param>
    ''' <param name="OrderCode">订单编号</param>
    ''' <returns>操作是否成功</returns>
    Public Function ReOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function
    ''' <summary>
    ''' 订单取消审核
    ''' </summary>
    ''' <param name="OrderSort">订单类型</param>
    ''' <param name="OrderCode">订单编号</param>
    ''' <returns>操作是否成功</returns>
    Public Function ReOrderCheckBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' 订单取消批准
    ''' </summary>
    ''' <param name="OrderSort">订单类型</param>
    ''' <param name="OrderCode">订单编号</param>
    ''' <returns>操作是否成功</returns>
    Public Function ReOrderCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function
    ''' <summary>
    ''' 更新库存
    ''' </summary>
    ''' <param name="Sort"></param>
    ''' <param name="Code"></param>
    ''' <returns></returns>
    Public Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByVal OutBool As Boolean, ByRef ReErr As String) As Boolean

        ' Returns True for every combination of bCheckBool and OutBool, so stock-in and stock-out
        ' calls both report success.
        Return True
    End Function
    ''' <summary>
    ''' 获取报表数据
    ''' </summary>
    ''' <param name="OrderSort"></param>
    ''' <param name="OrderCode"></param>
    ''' <returns></returns>
    Public Function getPrintExpressDtab(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Filter As String) As DataTable

        Return Nothing

    End Function
    ''' <summary>
    ''' 获取报表数据
    ''' </summary>
    ''' <param name="OrderSort"></param>
    ''' <param name="OrderCode"></param>
    ''' <returns></returns>
    Public Function getReportDtab(ByVal OrderSort As String, ByVal OrderCode As String) As DataTable
        Return Nothing
    End Function
    ''' <summary>
    ''' 获取报表数据
    ''' </summary>
    ''' <param name="OrderSort"></param>
    ''' <param name="OrderCode"></param>
    ''' <returns></returns>
    Public Function getReportDetailsDtab(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal bPrintPrice As Boolean = False, Optional ByVal PX As String = "1") As DataTable
        ' PX defaults to "1" and bPrintPrice to False. Neither changes the result, which is always
        ' Nothing.
        Return Nothing
    End Function
    ''' <summary>
    ''' 获取报表数据
    ''' </summary>
    ''' <param name="Filter"></param>
    ''' <returns></returns>
    Public Function getReportDtab(ByVal Filter As String) As DataTable
        ' This overload takes only Filter. Like the (OrderSort, OrderCode) overload, it returns
        ' Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' 获取报表数据
    ''' </summary>
    ''' <param name="Filter"></param>
    ''' <param name="Bool"></param>
    ''' <returns></returns>
    Public Function Report(ByVal Filter As String, ByVal Bool As Boolean) As DataTable

        Return Nothing

    End Function
    ''' <summary>
    ''' 获取总报表
    ''' </summary>
    Public Function SumReport(ByVal Filter As String) As DataTable

        Return Nothing

    End Function
    ''' <summary>
    ''' 获取明细报表
    ''' </summary>
    Public Function GetSalMLReport(ByVal Filter As String) As DataTable

        Return Nothing

    End Function

End Class
End Namespace
#End Region
