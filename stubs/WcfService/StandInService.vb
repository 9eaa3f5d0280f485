' Stand-in for the ERP's WCF service behind the client contracts of SolviLixWcfSBLL
' (IAccountManager, ISALManager); that service is not in this project. It serves only the
' operations the WCF example calls, each through the business layer on the database:
' getAccountNewOrderCode, getAccountInfoCollection and insertAccount (BLL.ARP.GatherAccount),
' and ISALManager.BuildGetAccount, which makes a receipt (sort SK) writing off the order named.
' Every other operation throws NotSupportedException.
Imports System.ServiceModel
Imports SolviLix.WcfSBLL
Imports Model.ARP.GatherAccount
Imports IAcc = SolviLix.WcfSBLL.IAccountManager
Imports ISal = SolviLix.WcfSBLL.ISALManager

Public Class StandInService
    Implements IAccountManager, ISALManager

    Private Const ReceiptSort As String = "SK"

    ''' <summary>
    ''' Hosts the stand-in with BasicHttpBinding, each contract at its address (on 127.0.0.1).
    ''' </summary>
    Public Shared Function Open(ByVal AccountManagerAddress As String, ByVal SALManagerAddress As String) As ServiceHost
        Dim Host As New ServiceHost(GetType(StandInService))
        Host.AddServiceEndpoint(GetType(IAccountManager), New BasicHttpBinding(), AccountManagerAddress)
        Host.AddServiceEndpoint(GetType(ISALManager), New BasicHttpBinding(), SALManagerAddress)
        Host.Open()
        Return Host
    End Function

#Region "Served"
    Public Function getAccountNewOrderCode(ByVal Sort As String, ByVal D As Date) As String Implements IAccountManager.getAccountNewOrderCode
        Return BLL.ARP.GatherAccount.GatherAccountInfo.Create().getNewOrderCode(Sort, D)
    End Function

    Public Function getAccountInfoCollection(ByVal Filter As String) As GatherAccountInfo() Implements IAccountManager.getAccountInfoCollection
        Return BLL.ARP.GatherAccount.GatherAccountInfo.Create().getInfoCollection(Filter).ToArray()
    End Function

    Public Function insertAccount(ByVal os As GatherAccountInfo, ByRef ReErr As String) As Boolean Implements IAccountManager.insertAccount
        Return BLL.ARP.GatherAccount.GatherAccountInfo.Create().insert(os, ReErr)
    End Function

    Public Function BuildGetAccount(ByVal Sort As String, ByVal Code As String, ByRef NewCode As String, ByVal CheckBool As Boolean, ByRef ReErr As String) As Boolean Implements ISALManager.BuildGetAccount
        Dim Receipts As BLL.ARP.GatherAccount.GatherAccountInfo = BLL.ARP.GatherAccount.GatherAccountInfo.Create()
        NewCode = Receipts.getNewOrderCode(ReceiptSort)
        Dim Info As New GatherAccountInfo With {.OrderSort = ReceiptSort, .OrderCode = NewCode, .OrderDate = Today}
        Info.LCs.Add(New ARPLCInfo With {.OrderSort = Sort, .OrderCode = Code})
        If Not Receipts.insert(Info, ReErr) Then Return False
        Return Not CheckBool OrElse Receipts.UpdateCheckSalState(ReceiptSort, NewCode, "", "", Today.ToString("yyyy-MM-dd"), "", ReErr)
    End Function
#End Region

#Region "Not served"
    Private Shared Function NotServed() As Exception
        Return New NotSupportedException("The stand-in service does not serve this operation.")
    End Function

    Public Function Unserved1(a As String, b As String, c As String) As GatherAccountInfo Implements IAcc.getAccountInfo
        Throw NotServed()
    End Function
    Public Function Unserved2(a As String) As GatherAccountDetailsInfo() Implements IAcc.getAccountDSInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved3(a As String) As ARPLCInfo() Implements IAcc.getAccountHXInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved4(a As String, b As String, ByRef c As String) As Boolean Implements IAcc.deleteAccount, IAcc.ReAccountOrderUnCheckedBool, ISal.deleteSalOutStock, ISal.ReSalOutStockOrderUnCheckedBool, ISal.ReSalOutStockOrderCheckedBool, ISal.ReSALOrderCheckBool, ISal.deleteMaterielCollate, ISal.deleteQuotation, ISal.deleteBuyerOrder, ISal.ReBuyerOrderUnCheckedBool, ISal.UpdateSALDate
        Throw NotServed()
    End Function
    Public Function Unserved5(a As String, b As String, c As GatherAccountInfo, ByRef d As String) As Boolean Implements IAcc.updateAccount
        Throw NotServed()
    End Function
    Public Function Unserved6(a As String, b As String, c As String, d As Boolean) As String Implements IAcc.getAccountReportDSet
        Throw NotServed()
    End Function
    Public Function Unserved7(a As String, b As String) As String Implements IAcc.getAccountReportDtab, IAcc.BuyerStatementsDtab, IAcc.ReportAccount, IAcc.SumReportAccount, IAcc.VenderStatementsDtab, ISal.getSalOutStockReportDtab1, ISal.ReportSalOutStock
        Throw NotServed()
    End Function
    Public Function Unserved8(a As String, b As String, c As String, ByRef d As String) As Boolean Implements IAcc.ReAccountOrderCheckedBool
        Throw NotServed()
    End Function
    Public Function Unserved9(a As String, b As String, c As Boolean, d As String, ByRef e As String) As Boolean Implements IAcc.UpdateUnGetAccountPrice
        Throw NotServed()
    End Function
    Public Function Unserved10(a As String, b As String, c As String, d As String, e As String, f As String, ByRef g As String) As Boolean Implements IAcc.UpdateAccountCheckSalState
        Throw NotServed()
    End Function
    Public Function Unserved11(a As String, b As String, c As String) As String Implements IAcc.ReYsDtab, ISal.getPrintExpressDtab
        Throw NotServed()
    End Function
    Public Function Unserved12(a As String) As String Implements IAcc.GetSafetyDtab, IAcc.PaySafetyDtab, IAcc.ReceivablePayDtab, IAcc.ReceivableAccountDtab, ISal.SumReportSalOutStock, ISal.GetSalMLReport, ISal.ReportSalOrderAnalyse, ISal.ReportSALSafety, ISal.ReportOrderUnPay, ISal.getSalOutStockReportDtab, ISal.getSpecialGoodsReportDSet, ISal.getSpecialGoodsReportDtab, ISal.SumReportQuotation, ISal.ReportBuyerOrder, ISal.SumReportBuyerOrder
        Throw NotServed()
    End Function
    Public Function Unserved13(a As String, b As String, c As String, d As String, e As Boolean) As String Implements IAcc.GetAccountAgeDtab, IAcc.PayAccountAgeDtab
        Throw NotServed()
    End Function
    Public Function Unserved14(a As String, b As String, c As String, d As String) As String Implements IAcc.ReceivablePaySumDtab, IAcc.ReceivableAccountSumDtab, ISal.getReportDtabSalStatAnalysis
        Throw NotServed()
    End Function
    Public Function Unserved15(a As String, b As String, c As String) As Boolean Implements IAcc.ReARPOrderBool, ISal.ReSalOrderBool
        Throw NotServed()
    End Function
    Public Function Unserved16(a As String, b As Boolean) As String Implements ISal.ReportSalOutStock1, ISal.ReportQuotation
        Throw NotServed()
    End Function
    Public Function Unserved17(a As Model.KeyValue(), b As String, c As String, d As String, e As String, f As String, g As String, h As Boolean) As String Implements ISal.getReportDtabSalTaxis
        Throw NotServed()
    End Function
    Public Function Unserved18(a As String, b As String, c As String, d As Integer, e As Boolean) As String Implements ISal.GetExpandData
        Throw NotServed()
    End Function
    Public Function Unserved19(a As Model.SAL.OutStock.SalOutStockInfo, ByRef b As String) As Boolean Implements ISal.insertSalOutStock, ISal.updateSalOutStock
        Throw NotServed()
    End Function
    Public Function Unserved20(a As String, b As Date) As String Implements ISal.getSalOutStockNewOrderCode, ISal.getQuotationNewOrderCode, ISal.getBuyerOrderNewOrderCode
        Throw NotServed()
    End Function
    Public Function Unserved21(a As String, b As String, c As Boolean, d As Boolean, ByRef e As String) As Boolean Implements ISal.UpdateStock
        Throw NotServed()
    End Function
    Public Function Unserved22(a As String, b As String, c As Boolean, d As String) As String Implements ISal.getSalOutStockReportDetailsDtab
        Throw NotServed()
    End Function
    Public Function Unserved23(a As String, b As String, c As String, ByRef d As String) As Model.SAL.SalNowPriceInfo() Implements ISal.getNowPriceInfos
        Throw NotServed()
    End Function
    Public Function Unserved24(a As Model.SAL.SalNowPriceInfo(), b As String, c As String, ByRef d As String) As Boolean Implements ISal.UpdateNowPrice
        Throw NotServed()
    End Function
    Public Function Unserved25(a As String, b As String, ByRef c As String, d As Boolean, ByRef e As String) As Boolean Implements ISal.BuildNowPriceGetAccount
        Throw NotServed()
    End Function
    Public Function Unserved26(a As Model.SAL.Buyer.MaterielCollateInfo, ByRef b As String) As Boolean Implements ISal.insertMaterielCollate, ISal.updateMaterielCollate
        Throw NotServed()
    End Function
    Public Function Unserved27(a As String) As Model.SAL.Buyer.MaterielCollateInfo() Implements ISal.getMaterielCollateInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved28(a As Boolean, b As Integer, c As Integer, d As Integer, e As String, f As String, g As String, h As String, i As String, j As String, ByRef k As String) As Integer Implements ISal.UpdateOrderToPurchase
        Throw NotServed()
    End Function
    Public Function Unserved29(a As String) As Model.SAL.SpecialGoods.SpecialUnitPriceInfo() Implements ISal.getSpecialGoodsInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved30(a As String, b As String) As Model.SAL.SpecialGoods.SpecialUnitPriceDetailsInfo() Implements ISal.getSpecialGoodsDetailsInfo
        Throw NotServed()
    End Function
    Public Function Unserved31(a As String, ByRef b As String) As Boolean Implements ISal.deleteSpecialGoods
        Throw NotServed()
    End Function
    Public Function Unserved32(a As Model.SAL.SpecialGoods.SpecialUnitPriceInfo, ByRef b As String) As Boolean Implements ISal.insertSpecialGoods, ISal.updateSpecialGoods
        Throw NotServed()
    End Function
    Public Function Unserved33(a As String, b As String, c As Boolean, ByRef d As String) As Boolean Implements ISal.UpdateEffect
        Throw NotServed()
    End Function
    Public Function Unserved34(a As String, b As String, c As String, ByRef d As String) As Model.SAL.Quotation.QuotationInfo Implements ISal.getQuotationInfo
        Throw NotServed()
    End Function
    Public Function Unserved35(a As String, ByRef b As String) As Model.SAL.Quotation.QuotationInfo() Implements ISal.getQuotationInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved36(a As String, ByRef b As String) As Model.SAL.Quotation.QuotationDetailsInfo() Implements ISal.getQuotationDSInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved37(a As Model.SAL.Quotation.QuotationInfo, ByRef b As String) As Boolean Implements ISal.insertQuotation
        Throw NotServed()
    End Function
    Public Function Unserved38(a As String, b As String, c As Model.SAL.Quotation.QuotationInfo, ByRef d As String) As Boolean Implements ISal.updateQuotation
        Throw NotServed()
    End Function
    Public Function Unserved39(a As String, ByRef b As String) As String Implements ISal.getQuotationReportDtab, ISal.getBuyerOrderReportDtab
        Throw NotServed()
    End Function
    Public Function Unserved40(a As String, b As String, ByRef c As String) As String Implements ISal.getQuotationReportDtab1, ISal.getQuotationReportDetailsDtab, ISal.getBuyerOrderReportDtab1, ISal.ValidateStockBoolChecked
        Throw NotServed()
    End Function
    Public Function Unserved41(a As String, ByRef b As String) As Model.SAL.BuyerOrderInfo() Implements ISal.getBuyerOrderInfoCollection, ISal.getChooseInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved42(a As String, b As String, ByRef c As String) As Model.SAL.BuyerOrderInfo Implements ISal.getBuyerOrderInfo
        Throw NotServed()
    End Function
    Public Function Unserved43(a As Model.SAL.BuyerOrderInfo, ByRef b As String) As Boolean Implements ISal.insertBuyerOrder, ISal.updateBuyerOrder
        Throw NotServed()
    End Function
    Public Function Unserved44(a As String, b As String, c As String, d As String) As Model.SAL.BuyerOrderInfo Implements ISal.ValidateBuyerOrderData
        Throw NotServed()
    End Function
    Public Function Unserved45(a As String, b As String) As Model.SAL.BuyerOrderDetailsInfo() Implements ISal.getBuyerOrderDetailsInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved46(a As String, b As String, c As Boolean, ByRef d As String) As String Implements ISal.getBuyerOrderReportDetailsDtab
        Throw NotServed()
    End Function
    Public Function Unserved47(a As String, b As Decimal, ByRef c As String) As Boolean Implements ISal.ValidateStockBool
        Throw NotServed()
    End Function
    Public Function Unserved48(a As String, ByRef b As String) As Decimal Implements ISal.getStockNum
        Throw NotServed()
    End Function
    Public Function Unserved49(a As String, b As String, c As String, d As String, ByRef e As String) As Integer Implements ISal.EndSalOrder
        Throw NotServed()
    End Function
    Public Function Unserved50(a As String, b As String, c As Decimal, d As String, e As String) As Boolean Implements ISal.GetAccountPrice
        Throw NotServed()
    End Function
    Public Function Unserved51(a As String, ByRef b As String) As Model.SAL.OutStock.SalOutStockInfo() Implements ISal.getSalOutStockInfoCollection
        Throw NotServed()
    End Function
    Public Function Unserved52(a As String, b As String, c As String, ByRef d As String) As Model.SAL.OutStock.SalOutStockInfo Implements ISal.getSalOutStockInfo
        Throw NotServed()
    End Function
    Public Function Unserved53(a As String) As Model.SAL.OutStock.SalOutStockDetailsInfo() Implements ISal.getOutGoodsDetailsInfoCollection
        Throw NotServed()
    End Function
#End Region
End Class
