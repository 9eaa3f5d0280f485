Imports System.IO
Imports DbHelperSQL
Imports CustomCommon

Imports Model.INV.Bill
Imports DAL.INV.Bill
Imports BLL.BaseSetting

Namespace INV
''' <summary>
''' Business wrapper for PA other-receipt documents. Each member forwards to the data layer.
''' </summary>
Public Class INVPA

#Region " Shared Functions "

    ''' <summary>
    ''' This field is Shared, so every INVPA made by Create uses this one data-layer object, created
    ''' once for the class.
    ''' </summary>
    Private Shared dal As DAL.INV.Bill.IINVPA = Global.DAL.INV.Bill.INVPA.Create()

    Public Shared Function Create() As INVPA
        Return New INVPA()
    End Function
#End Region

#Region " Instance Functions "
    ''' <summary>
    ''' 委托生成其他入库单
    ''' </summary>
    ''' <param name="bp">是否为批量生成</param>
    ''' <returns></returns>
    Public Function getINVPAInfoCollection(Optional ByVal bp As String = "", Optional ByVal cPA01 As String = "", Optional ByVal cPA03 As String = "") As Model.INV.Bill.INVPAInfoCollection
        ' bp, cPA01 and cPA03 reach the data layer unchanged and in the same order.
        Return dal.getINVPAInfoCollection(bp, cPA01, cPA03)
    End Function

    ''' <summary>
    ''' Unlike getInfo in INVAJ and INVCS, this one also forwards an OrderType.
    ''' </summary>
    Public Function getInfo(Optional ByVal Filter As String = "", Optional ByVal OrderType As String = "") As INVPAInfoCollection
        Return dal.getInfo(Filter, OrderType)
    End Function

    ''' <summary>
    ''' A document is identified by the pair cPA01 and cPA03. Error text comes back through ReErr
    ''' alongside the ExecResult.
    ''' </summary>
    Public Function Delete(ByVal cPA01 As String, ByVal cPA03 As String, ByRef ReErr As String) As ExecResult
        Return dal.Delete(cPA01, cPA03, ReErr)
    End Function

    ''' <summary>
    ''' Insert and Update hand back the data layer's ExecResult and ReErr without inspecting either.
    ''' </summary>
    Public Function Insert(ByVal mdl As INVPAInfo, ByRef ReErr As String) As ExecResult
        Return dal.Insert(mdl, ReErr)
    End Function

    Public Function Update(ByVal mdl As INVPAInfo, ByRef ReErr As String) As ExecResult
        Return dal.Update(mdl, ReErr)
    End Function

    ''' <summary>
    ''' D defaults to Nothing, which for a Date is Date.MinValue (0001-01-01).
    ''' </summary>
    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
        Return dal.getNewOrderCode(Sort, D)
    End Function

#Region ""
    ''' <summary>
    ''' Unlike INVAJ.UpdateStock, this returns the data layer's result directly and adds no
    ''' low-stock warning to ReErr.
    ''' </summary>
    Public Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
        Return dal.UpdateStockOnHandTable(Sort, Code, bCheckBool, ReErr)
    End Function
    ''' <summary>
    ''' 审核单据时是否让超过结存数量的单据通过
    ''' </summary>
    ''' <param name="OrderSort"></param>
    ''' <param name="OrderCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RePpperLimitBool(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Bool As Boolean = True, Optional ByRef ReErr As String = "") As String
        ' Returns a String, not a Boolean. Bool defaults to True, and when ReErr is omitted the
        ' caller receives no error text.
        Return dal.RePpperLimitBool(OrderSort, OrderCode, Bool, ReErr)
    End Function
#End Region

    Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, Optional ByVal datevalue As DateTime = Nothing) As String
        ' When datevalue is omitted it holds DateTime.MinValue, and that value is passed on as is.
        Return dal.getNewOrderCode_byOrderSort(OrderCodeList, Pstr, datevalue)
    End Function
#Region "单据打印"
    Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
        ' The report set is keyed by sort and code, while getReportDtab takes a free filter string
        ' that the caller must build.
        Return dal.getReportDSet(OrderSort, OrderCode)
    End Function

    Public Function getReportDtab(ByVal Filter As String) As DataTable
        Return dal.getReportDtab(Filter)
    End Function
#End Region

#End Region

End Class
End Namespace
