' Business-layer facade for vendor records. Every member forwards to one shared IVender data
' object created when the class is first used. The members cover lookups by code or filter, add,
' update and delete, check status, vendor rating, unit prices and tax settings. Model types are
' written fully qualified because this class has the same name, VenderInfo, as the model type it
' returns.
Imports System.IO
Imports DbHelperSQL
Imports CustomCommon

Imports Model.PUR.Vender
Imports DAL.PUR.Vender
Imports BLL.BaseSetting
Namespace PUR.Vender
Public Class VenderInfo
    ''' <summary>
    ''' One data object shared by all instances; Create() returns a new wrapper around it.
    ''' </summary>
    Private Shared dal As IVender = Global.DAL.PUR.Vender.Vender.Create()
    Public Shared Function Create() As VenderInfo
        Return New VenderInfo()
    End Function

    Public Function getVenderInfo_byVenderCode(ByVal VenderCode As String) As Model.PUR.Vender.VenderInfo
        Return dal.getVenderInfo_byVenderCode(VenderCode)
    End Function

    ''' <summary>
    ''' 返回VenderInfo的集合
    ''' </summary>
    ''' <param name="Filter">查询的过滤字符串</param>
    ''' <returns></returns>
    Public Function getVenderInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Vender.VenderInfo)
        Return dal.getVenderInfoCollection(Filter)
    End Function
    Public Function getVenderInfoDataTable(Optional ByVal Filter As String = "") As DataTable
        Return dal.getVenderInfoDataTable(Filter)
    End Function

    Public Function getVenderInfoDataTable_byVenderCode(ByVal VenderCode As String) As DataTable
        Return dal.getVenderInfoDataTable_byVenderCode(VenderCode)
    End Function

    ''' <summary>
    ''' 返回必须审核的VenderInfo的集合
    ''' </summary>
    ''' <param name="Filter">查询的过滤字符串</param>
    ''' <returns></returns>
    Public Function getVenderInfoCollection_Checked(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Vender.VenderInfo)
        ' The same Filter string is forwarded; any restriction to vendors that need checking is
        ' applied by the data layer.
        Return dal.getVenderInfoCollection_Checked(Filter)
    End Function

    Public Function insert(ByVal vi As Model.PUR.Vender.VenderInfo, ByRef ReErr As String) As Boolean
        Return dal.insert(vi, ReErr)
    End Function

    ''' <summary>
    ''' delete reports failure text through ReErr, while deleting below returns only a Boolean.
    ''' </summary>
    Public Function delete(ByVal cVenderCode As String, ByRef ReErr As String) As Boolean
        Return dal.delete(cVenderCode, ReErr)
    End Function

    Public Function deleting(ByVal cVenderCode As String) As Boolean
        Return dal.deleting(cVenderCode)
    End Function

    ''' <summary>
    ''' update takes no ReErr, so a False result carries no message.
    ''' </summary>
    Public Function update(ByVal vi As Model.PUR.Vender.VenderInfo) As Boolean
        Return dal.update(vi)
    End Function


    ''' <summary>
    ''' The BuyerCode argument and the CheckStatus value are forwarded under those names as they
    ''' are.
    ''' </summary>
    Public Function UpdateCheckStatus(ByVal BuyerCode As String, ByVal CStatus As CheckStatus, ByRef ReErr As String) As Boolean
        Return dal.UpdateCheckStatus(BuyerCode, CStatus, ReErr)
    End Function

#Region "供应商评定"
    Public Function VenderLevel(ByVal DeliveryArea As String, ByVal QualityArea As String, ByVal Filter As String) As Boolean
        Return dal.VenderLevel(DeliveryArea, QualityArea, Filter)
    End Function
#End Region
    ''' <summary>
    ''' Returns one Decimal price for the goods and vendor pair; GetPurUnitPrice below returns a
    ''' DataTable for the same pair.
    ''' </summary>
    Public Function GetiUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As Decimal
        Return dal.GetiUnitPrice(GoodsCode, VenderCode)
    End Function
#Region "单价表"
    Public Function GetUnitPriceXh() As DataTable
        Return dal.GetUnitPriceXh()
    End Function
#End Region


#Region "供应商信息打印表"
    Public Function getReportDtab(ByVal Filter As String) As DataTable
        Return dal.getReportDtab(Filter)
    End Function
#End Region
#Region ""
    ''' <summary>
    ''' The tax type comes back as a String, while GetVenderTax below returns the rate as a Decimal.
    ''' </summary>
    Public Function GetVenderTaxType(ByVal VenderCode As String) As String
        Return dal.GetVenderTaxType(VenderCode)
    End Function
#End Region
    Public Function GetPurUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As DataTable
        Return dal.GetPurUnitPrice(GoodsCode, VenderCode)
    End Function

    Public Function GetVenderTax(ByVal VenderCode As String) As Decimal
        Return dal.GetVenderTax(VenderCode)
    End Function

End Class
End Namespace
