' Business-layer facade for item master data and related lookups. It covers item add, update and
' delete, pictures, control and excess-quantity checks, price lookups, stock on hand, inventory
' and safety-stock reports, and generic column metadata. Every member passes its arguments
' unchanged to one shared IINVMA data object created when the class is first used, so instances
' carry no state. Several names are overloaded with different parameter sets (ReBatchGoodsPayBool,
' ReiUnitPrice, WritePic), and the argument list chosen decides which data-layer routine runs.
Imports System.IO
Imports DbHelperSQL
Imports CustomCommon
Imports System.Text

Imports Model.INV.BaseSetting
Imports DAL.INV.BaseSetting
Imports BLL.BaseSetting
Imports Model
Imports BLL.PUR.Requisition
Imports BLL.INV

Namespace INV
Public Class INVMA

#Region " Shared Functions "

    ''' <summary>
    ''' Shared by all instances; Create() only builds a new wrapper around this same object.
    ''' </summary>
    Private Shared dal As IINVMA = Global.DAL.INV.BaseSetting.INVMA.Create()

    Public Shared Function Create() As INVMA
        Return New INVMA()
    End Function
#End Region

#Region " Instance Functions "

#Region "存货档案"
    ''' <summary>
    ''' 存货档案
    ''' </summary>
    ''' <returns></returns>
    Public Function getINVMAInfoCollection(Optional ByVal cMA06 As String = "") As INVMAInfoCollection
        Return dal.getINVMAInfoCollection(cMA06)
    End Function
    Public Function getINVMADataCollection(ByVal Filter As String) As INVMAInfoCollection
        Return dal.getINVMADataCollection(Filter)
    End Function
    Public Function getAllINVMAInfoCollection() As INVMAInfoCollection
        Return dal.getAllINVMAInfoCollection()
    End Function

    Public Function Delete(ByVal cMA06 As String, ByRef ReErr As String) As ExecResult
        Return dal.Delete(cMA06, ReErr)
    End Function

    Public Function Insert(ByVal mdl As INVMAInfo, ByRef ReErr As String) As ExecResult
        Return dal.Insert(mdl, ReErr)
    End Function

    ''' <summary>
    ''' Unlike Insert and Delete, Update takes no ReErr, so failure detail comes back only in the
    ''' returned ExecResult.
    ''' </summary>
    Public Function Update(ByVal mdl As INVMAInfo) As ExecResult
        Return dal.Update(mdl)
    End Function

    Public Function getReportDtab(ByVal Filter As String) As DataTable
        Return dal.getReportDtab(Filter)
    End Function

    Public Function getReportDtab1(ByVal Filter As String) As DataTable
        Return dal.getReportDtab1(Filter)
    End Function


    ''' <summary>
    ''' 包装件数
    ''' </summary>
    ''' <param name="GoodsCode"></param>
    ''' <param name="Unit"></param>
    ''' <param name="BZUnit"></param>
    ''' <returns></returns>
    ''' <remarks>缺陷</remarks>
    Public Function GetBzJs(ByVal GoodsCode As String, ByVal Unit As String, ByVal BZUnit As String) As Decimal
        Return dal.GetBzJs(GoodsCode, Unit, BZUnit)
    End Function

    Public Function ReBatchGoodsBool(ByVal cVenderCode As String) As Boolean
        Return dal.ReBatchGoodsBool(cVenderCode)
    End Function
    ''' <summary>
    ''' This overload sends one goods code and quantity with the sheet's sort and code. The next
    ''' overload sends a vendor code instead and adds a ByRef ReErr for messages.
    ''' </summary>
    Public Function ReBatchGoodsPayBool(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean
        Return dal.ReBatchGoodsPayBool(GoodsCode, Num, OrderSort, OrderCode)
    End Function
    Public Function ReBatchGoodsPayBool(ByVal cVenderCode As String, ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
        Return dal.ReBatchGoodsPayBool(cVenderCode, OrderSort, OrderCode, ReErr)
    End Function

    ''' <summary>
    ''' 是否受控
    ''' </summary>
    ''' <param name="GoodsCode"></param>
    ''' <param name="Bool"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReControlBool(ByVal GoodsCode As String, ByVal Bool As Boolean) As Boolean
        Return dal.ReControlBool(GoodsCode, Bool)
    End Function
    ''' <summary>
    ''' 是否委外受控
    ''' </summary>
    ''' <param name="GoodsCode"></param>
    ''' <param name="Bool"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReInControlBool(ByVal GoodsCode As String, ByVal Bool As Boolean) As Boolean
        Return dal.ReInControlBool(GoodsCode, Bool)
    End Function

    ''' <summary>
    ''' 存货超供
    ''' </summary>
    ''' <param name="GoodsCode"></param>
    ''' <param name="Num"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReExcessPayNum(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean
        ' Quantity and sheet keys are passed as they are; the Boolean outcome is decided entirely
        ' by the data layer, as it is for ReExcessGetNum below.
        Return dal.ReExcessPayNum(GoodsCode, Num, OrderSort, OrderCode)
    End Function

    Public Function ReExcessGetNum(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean
        Return dal.ReExcessGetNum(GoodsCode, Num, OrderSort, OrderCode)
    End Function

    ''' <summary>
    ''' SALBool is declared as String, not Boolean, and is forwarded without conversion.
    ''' </summary>
    Public Function ReCheckExcessPayNum(ByVal OrderSort As String, ByVal OrderCode As String, ByVal SALBool As String, ByRef ReErr As String) As Boolean
        Return dal.ReCheckExcessPayNum(OrderSort, OrderCode, SALBool, ReErr)
    End Function
    ''' <summary>
    ''' The three-argument overload sends a buyer code and a tax rate; the two-argument overload
    ''' below sends a vendor code instead.
    ''' </summary>
    Public Function ReiUnitPrice(ByVal GoodsCode As String, ByVal BuyerCode As String, ByVal iTax As Decimal) As Decimal
        Return dal.ReiUnitPrice(GoodsCode, BuyerCode, iTax)
    End Function
    Public Function ReiUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As Decimal
        Return dal.ReiUnitPrice(GoodsCode, VenderCode)
    End Function
    ''' <summary>
    ''' dOrderDate is a String here, so no date parsing or validation happens in this layer.
    ''' </summary>
    Public Function getCriterionSalUnitPriceDtab(ByVal GoodsCode As String, ByVal BuyerCode As String, ByVal dOrderDate As String, ByVal cTaxType As String, ByVal iTax As Decimal, ByVal Type As String) _
As DataTable
        Return dal.getCriterionSalUnitPriceDtab(GoodsCode, BuyerCode, dOrderDate, cTaxType, iTax, Type)
    End Function
    ''' <summary>
    ''' When Bool is omitted, True is sent to the data layer.
    ''' </summary>
    Public Function ReCreditPriceDtab(ByVal BuyerCode As String, Optional ByVal Bool As Boolean = True) As DataTable
        Return dal.ReCreditPriceDtab(BuyerCode, Bool)
    End Function


    Public Function ReadPic(ByVal strMA06 As String) As DataTable
        Return dal.ReadPic(strMA06)
    End Function

    Public Function Exist(ByVal strMA06 As String) As Boolean
        Return dal.Exist(strMA06)
    End Function

    ''' <summary>
    ''' Picture supplied as a byte array; the overload below takes a FileStream instead.
    ''' </summary>
    Public Sub WritePic(ByVal strMA06 As String, ByVal ImgByte As Byte())
        dal.WritePic(strMA06, ImgByte)
    End Sub

    ''' <summary>
    ''' The stream is passed on and not closed here, so the caller keeps ownership of it and must
    ''' dispose it.
    ''' </summary>
    Public Sub WritePic(ByVal strMA06 As String, ByVal fs1 As IO.FileStream)
        dal.WritePic(strMA06, fs1)
    End Sub

    ''' <summary>
    ''' 修改管理状态
    ''' </summary>
    ''' <param name="str01"></param>
    ''' <param name="str02"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateMaState(ByVal str01 As String, ByVal str02 As String, ByRef ReErr As String) As ExecResult
        Return dal.UpdateMaState(str01, str02, ReErr)
    End Function

#End Region

#Region "取出当前物料、仓库的库存"

    ''' <summary>
    ''' Nothing is cached, so each call returns whatever the data layer reports at that moment for
    ''' this goods and stock pair.
    ''' </summary>
    Public Function ReStockNum(ByVal GoodsCode As String, ByVal StockCode As String) As Decimal
        Return dal.ReStockNum(GoodsCode, StockCode)
    End Function

#End Region

#Region "库存清单"
    ''' <summary>
    ''' The four Boolean print flags and PrintType go through unchanged; which columns and rows they
    ''' produce is decided by the data layer.
    ''' </summary>
    Public Function getInventoryListReportDtab(ByVal Filter As String, ByVal EndDate As DateTime, ByVal PrintDetails As Boolean, ByVal PrintPrice As Boolean, ByVal PrintNumYC As Boolean, ByVal PrintPriceYC As Boolean, ByVal PrintType As String) As DataTable
        Return dal.getInventoryListReportDtab(Filter, EndDate, PrintDetails, PrintPrice, PrintNumYC, PrintPriceYC, PrintType)
    End Function
#End Region

#Region "安全库存警告表打印"
    Public Function getSafetyStockwReportDtab(ByVal Filter As String) As DataTable
        Return dal.getSafetyStockwReportDtab(Filter)
    End Function
#End Region

#Region "自定义数据"
    ''' <summary>
    ''' Column metadata is offered three ways: all columns of a table, one column as a DataTable, or
    ''' one column as a single DataRow.
    ''' </summary>
    Public Function getColDtab(ByVal TableName As String) As DataTable
        Return dal.getColDtab(TableName)
    End Function

    Public Function getColDtabSingle(ByVal TableName As String, ByVal ColName As String) As DataTable
        Return dal.getColDtabSingle(TableName, ColName)
    End Function

    Public Function getColData(ByVal TableName As String, ByVal ColName As String) As DataRow
        Return dal.getColData(TableName, ColName)
    End Function

    Public Function ReSinleDataBool(ByVal Value As String, ByVal TableName As String) As Boolean
        Return dal.ReSinleDataBool(Value, TableName)
    End Function

    ''' <summary>
    ''' The caller supplies the SQL text in a StringBuilder. It is not inspected here, and the data
    ''' layer's Integer result is returned as-is.
    ''' </summary>
    Public Function InsertInData(ByVal InsertSQL As Text.StringBuilder) As Integer
        Return dal.InsertInData(InsertSQL)
    End Function
#End Region

#End Region

End Class
End Namespace
