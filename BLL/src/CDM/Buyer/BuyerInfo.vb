Imports CustomCommon
Imports DAL.SQLHelper
Namespace CDM.Buyer
Public Class BuyerInfo
#Region "Create"
    Public Shared Function Create() As BuyerInfo
        Return New BuyerInfo
    End Function
#End Region
#Region "默认类型获取"
    ''' <summary>
    ''' Filter is passed unchanged with "GetBuyer", and the DAL object turns the rows into BuyerInfo
    ''' models.
    ''' </summary>
    Public Function getBuyerInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.CDM.Buyer.BuyerInfo)
        Dim dao As DAL.CDM.Buyer.BuyerInfo = DAL.CDM.Buyer.BuyerInfo.Create()
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetBuyer", Filter)
        Return dao.LoadInfoCollection(dt)
    End Function
    Public Function insert(ByVal os As Model.CDM.Buyer.BuyerInfo, ByRef ReErr As String) As Boolean
        Dim BuyerCodeLen As Integer = UserInfoUtil.GetBuyerCodeLen ''BuyerCodeLen是基础设置中的（客户代号长度）里面的值
        ' A stored code length of 0 falls back to 3.
        If BuyerCodeLen = 0 Then BuyerCodeLen = 3
        ' BLL_Insert receives the length, the target table and "BuyerCode" as the code column. Any
        ' error text comes back through ReErr.
        Dim Bool As Boolean = SqlComClass.BLL_Insert(os, "GetIBuyer", BuyerCodeLen, SqlComClass.InsertTable.CDM_WHBuyer, "", "BuyerCode", "", ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "BuyerCode = " & os.BuyerCode & ",BuyerName = " & os.BuyerName
            ' The result becomes the log outcome, so True means both the insert and its log entry
            ' succeeded. An example FieldValue is "BuyerCode = 001,BuyerName = ABC".
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6130_I, sysOper.soInsert, OperResult.success)
        End If

        Return Bool
    End Function
    Public Function delete(ByVal BuyerCode As String, ByRef ReErr As String) As Boolean
        ' A failed delete returns False, with ReErr set by BLL_Delete, and writes no log entry.
        Dim Bool As Boolean = SqlComClass.BLL_Delete(BuyerCode, SqlComClass.DeleteTable.CDM_WHBuyer, "", "", ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "BuyerCode = " & BuyerCode
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6130_D, sysOper.soDelete, OperResult.success)
        End If
        Return Bool
    End Function
    Public Function update(ByVal os As Model.CDM.Buyer.BuyerInfo) As Boolean
        Dim dao As DAL.CDM.Buyer.BuyerInfo = DAL.CDM.Buyer.BuyerInfo.Create()
        Dim b As Boolean = dao.UpdateInfo(os)
        If b = True Then
            '加入日志档
            Dim FieldValue As String = "BuyerCode = " & os.BuyerCode & ",BuyerName = " & os.BuyerName
            b = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6130_U, sysOper.soModify, OperResult.success)
        End If
        Return b
    End Function
    Public Function UpdateCheckStatus(ByVal BuyerCode As String, ByVal CStatus As CheckStatus, ByRef ReErr As String) As Boolean
        ' Sets "BuyerSign" for the row keyed by "BuyerCode". It logs under the same modify code as
        ' update, but the entry holds only the code.
        Dim Bool As Boolean = SqlComClass.BLL_CheckStatus(BuyerCode, CStatus, "update", "BuyerSign", "BuyerCode", ReErr)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "BuyerCode = " & BuyerCode
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bCDM6130_U, sysOper.soModify, OperResult.success)
        End If
        Return Bool
    End Function
    Public Function ValidateData(ByVal CodeOrName As String, Optional ByVal Bool As Boolean = False, Optional ByVal Filter As String = "") As Model.CDM.Buyer.BuyerInfo
        ' Matches CodeOrName against the code, name and short-name columns through "GetBuyer1",
        ' passing Bool and Filter on as given.
        Return SqlComClass.ValidateData(CodeOrName, "GetBuyer1", Filter, "BuyerCode", "BuyerName", "BuyerShort", Bool)
    End Function
    Public Function GetUnitPrice(ByVal GoodsCode As String, ByVal BuyerCode As String) As DataTable
        ' Takes the goods code first and the buyer code second, while GetiUnitPrice takes them in
        ' the opposite order.
        Return SqlComClass.MessageSqlDataTable("GetGoodsBuyerPrice", GoodsCode, BuyerCode)
    End Function
    Public Function GetUnitPriceXh() As DataTable
        ' The filter is fixed to buyer '00005', and the method takes no arguments.
        Return SqlComClass.MessageSqlDataTable("GetGoodsBuyerPriceXh", "BuyerCode='00005'")
    End Function
    Public Function GetiUnitPrice(ByVal BuyerCode As String, ByVal GoodsCode As String) As Decimal
        Dim dt As DataTable = GetUnitPrice(GoodsCode, BuyerCode)
        ' With no table or no rows, the function ends without a Return, so it yields 0, the
        ' Decimal default. CDec on a DBNull UnitPrice throws InvalidCastException.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            Dim UnitPrice As Decimal = CDec(dt.Rows(0)("UnitPrice"))
            Return UnitPrice
        End If
    End Function
    Public Function getReportDtab(ByVal Filter As String) As DataTable
        ' Filter is appended after "where 1=1", so it must be empty or begin with "and", as in "
        ' and BuyerCode='001'".
        Dim sql As String = "select * from CDM_WHBuyer where 1=1 " & Filter & " order by Buyercode"
        Dim dtab As DataTable = SqlComClass.getDataTable(sql)
        Return dtab
    End Function


    Public Function GetBuyerTaxType(ByVal BuyerCode As String) As String
        ' The tax type is the single value that GetProcValue returns for "Getbuyertaxtype".
        Return sqlcomclass.GetProcValue("Getbuyertaxtype", BuyerCode)
    End Function
#End Region

End Class
End Namespace
