Imports CustomCommon
Imports CustomCommon.Common

#Region "SAL"
Namespace SAL.SpecialGoods
    ''' <summary>
    ''' Special-price goods headers with their details. Getters return Nothing and write operations
    ''' return True.
    ''' </summary>
    Public Class SpecialUnitPriceInfo

        ''' <summary>
        ''' 实例.
        ''' </summary>
        Public Shared Function Create() As SpecialUnitPriceInfo

            Return New SpecialUnitPriceInfo
        End Function

        ''' <summary>
        ''' 通过过滤API条件获取所有特价商品警务集合 以及明细
        ''' </summary>
        ''' <param name="Filter">API过滤条件</param>
        ''' <returns>特价商品单头集合</returns>
        Public Function getInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.SAL.SpecialGoods.SpecialUnitPriceInfo)

            ' Returns Nothing rather than an empty collection for any Filter.
            Return Nothing
        End Function

        ''' <summary>
        ''' 通过指定编码获取特价商品单头 以及明细
        ''' </summary>
        ''' <param name="cNo">指定编码</param>
        ''' <param name="Filter">API过滤条件</param>
        ''' <returns>特价商品单头</returns>
        Public Function getInfo(ByVal cNo As String, Optional ByVal Filter As String = "") As Model.SAL.SpecialGoods.SpecialUnitPriceInfo

            Return Nothing
        End Function

        ''' <summary>
        ''' 通过指定年月获取特价商品单头明细
        ''' </summary>
        ''' <param name="cNo">指定编码</param>
        ''' <param name="Filter">API过滤条件</param>
        ''' <returns>特价商品单头明细集合</returns>
        Public Function getDetailsInfo(ByVal cNo As String, Optional ByVal Filter As String = "") As ObjectCollection(Of Model.SAL.SpecialGoods.SpecialUnitPriceDetailsInfo)

            ' Returns Nothing for any cNo. Callers iterating the details must check for Nothing
            ' first.
            Return Nothing
        End Function

        ''' <summary>
        ''' 删除特价商品单头
        ''' 
        ''' </summary>
        ''' <param name="cNo">指定编码</param>
        ''' <returns>操作是否成功</returns>
        Public Function delete(ByVal cNo As String, ByRef ReErr As String) As Boolean

            ' delete, insert and update always return True and never assign ReErr, so ReErr keeps
            ' the caller's value.
            Return True
        End Function

        ''' <summary>
        ''' 插入特价商品单头
        ''' </summary>
        ''' <param name="os">特价商品单头数据模型</param>
        ''' <returns>操作是否成功</returns>
        Public Function insert(ByVal os As Model.SAL.SpecialGoods.SpecialUnitPriceInfo, ByRef ReErr As String) As Boolean

            Return True
        End Function

        ''' <summary>
        ''' 更新特价商品单头
        ''' </summary>
        ''' <param name="os">特价商品单头数据模型</param>
        ''' <returns>操作是否成功</returns>
        Public Function update(ByVal os As Model.SAL.SpecialGoods.SpecialUnitPriceInfo, ByRef ReErr As String) As Boolean

            Return True
        End Function

        ''' <summary>
        ''' 获取报表数据[包括明细数据]
        ''' </summary>
        ''' <param name="cNo">特价AutoGID编号</param>
        ''' <returns></returns>
        Public Function getReportDSet(ByVal cNo As String) As DataSet

            ' Returns Nothing, not a DataSet with empty tables, so reading .Tables on the result
            ' throws NullReferenceException.
            Return Nothing

        End Function

        ''' <summary>
        ''' 获取报表数据
        ''' </summary>
        ''' <param name="Filter">API条件过滤</param>
        ''' <returns></returns>
        Public Function getReportDtab(ByVal Filter As String) As DataTable

            Return Nothing

        End Function

        ''' <summary>
        ''' 更新特价商品是否生效
        ''' </summary>
        ''' <param name="cNo">编码</param>
        ''' <param name="UpdateDate">更新日期</param>
        ''' <param name="Bool">更新状态</param>
        ''' <param name="ReErr"></param>
        ''' <returns></returns>
        Public Function UpdateEffect(ByVal cNo As String, ByVal UpdateDate As String, ByVal Bool As Boolean, ByRef ReErr As String) As Boolean

            ' Always True for either value of Bool. UpdateDate is never parsed, so a malformed
            ' date string still reports success.
            Return True
        End Function

    End Class

End Namespace
#End Region
