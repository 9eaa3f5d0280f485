' Declares the sales service contract that a WCF client and the service implementing it must
' share. Every method is one request-reply operation, and its attribute fixes the SOAP Action of
' the request and of the reply. Report operations take filter strings and return one string each.
' The insert, update and delete operations for out-stock, materiel collate, special goods,
' quotation and buyer order records return a Boolean, and the service's error text comes back
' through ByRef ReErr. Other operations return Model objects or arrays, new order codes, stock
' figures or check states. The interface holds no state, so any order between calls is left to the
' caller and the service.
Option Strict On
Option Explicit On


Imports System





''' <summary>
''' ConfigurationName is the name WCF uses to match this contract to endpoint entries in
''' configuration. Client and service configuration must therefore name WcfSBLL.ISALManager.
''' Renaming the interface in code does not change that name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="WcfSBLL.ISALManager")>  _
Public Interface ISALManager
    
    ''' <summary>
    ''' Action and ReplyAction are the identifiers WCF dispatches on, so the method name can change
    ''' in code without affecting peers. Changing either string breaks any peer still sending or
    ''' expecting the old one. Each Action is the contract name followed by the operation name, and
    ''' the reply adds Response. WCF does not allow two operations with the same name in one
    ''' contract, so this operation and ReportSalOutStock keep separate names and Actions even
    ''' though their parameter lists differ.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportSalOutStock1", ReplyAction:="http://tempuri.org/ISALManager/ReportSalOutStock1Response")>  _
    Function ReportSalOutStock1(ByVal Filter As String, ByVal Bool As Boolean) As String
    
    ''' <summary>
    ''' Filter travels as plain text, and the contract adds no checks on it. How it narrows the
    ''' report is decided entirely by the service, and the contract does not fix the format of the
    ''' returned string either.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/SumReportSalOutStock", ReplyAction:="http://tempuri.org/ISALManager/SumReportSalOutStockResponse")>  _
    Function SumReportSalOutStock(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/GetSalMLReport", ReplyAction:="http://tempuri.org/ISALManager/GetSalMLReportResponse")>  _
    Function GetSalMLReport(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportSalOrderAnalyse", ReplyAction:="http://tempuri.org/ISALManager/ReportSalOrderAnalyseResponse")>  _
    Function ReportSalOrderAnalyse(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportSALSafety", ReplyAction:="http://tempuri.org/ISALManager/ReportSALSafetyResponse")>  _
    Function ReportSALSafety(ByVal Filter As String) As String
    
    ''' <summary>
    ''' BuyerCode, Dep, DateStr and Filter are separate message parts, all typed String. DateStr
    ''' therefore goes through no date conversion in serialization and reaches the service exactly
    ''' as the caller formatted it.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getReportDtabSalStatAnalysis", ReplyAction:="http://tempuri.org/ISALManager/getReportDtabSalStatAnalysisResponse")>  _
    Function getReportDtabSalStatAnalysis(ByVal BuyerCode As String, ByVal Dep As String, ByVal DateStr As String, ByVal Filter As String) As String
    
    ''' <summary>
    ''' Level is an array of Model.KeyValue, so that type must be serializable for the message to be
    ''' built. The eight parameters together form the request body, so adding, removing or
    ''' reordering them changes the message the other side expects, and client and service must be
    ''' changed together.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getReportDtabSalTaxis", ReplyAction:="http://tempuri.org/ISALManager/getReportDtabSalTaxisResponse")>  _
    Function getReportDtabSalTaxis(ByVal Level() As Model.KeyValue, ByVal BuyerCode As String, ByVal Dep As String, ByVal DateStr As String, ByVal Filter As String, ByVal PHType As String, ByVal PM As String, ByVal PjCodeBool As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportOrderUnPay", ReplyAction:="http://tempuri.org/ISALManager/ReportOrderUnPayResponse")>  _
    Function ReportOrderUnPay(ByVal Filter As String) As String
    
    ''' <summary>
    ''' All five parameters are passed by value, so the returned string is the only thing that comes
    ''' back. iIndex and SALOrderBool are sent as an Integer and a Boolean.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/GetExpandData", ReplyAction:="http://tempuri.org/ISALManager/GetExpandDataResponse")>  _
    Function GetExpandData(ByVal Filter As String, ByVal Sort As String, ByVal Code As String, ByVal iIndex As Integer, ByVal SALOrderBool As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getPrintExpressDtab", ReplyAction:="http://tempuri.org/ISALManager/getPrintExpressDtabResponse")>  _
    Function getPrintExpressDtab(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Filter As String) As String
    
    ''' <summary>
    ''' This operation returns only a Boolean and has no ReErr parameter. A False reply carries no
    ''' explanation; an exception thrown inside the service reaches the caller as a WCF fault
    ''' instead.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReSalOrderBool", ReplyAction:="http://tempuri.org/ISALManager/ReSalOrderBoolResponse")>  _
    Function ReSalOrderBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal OrderType As String) As Boolean
    
    ''' <summary>
    ''' A ByRef parameter in a WCF operation is sent with the request and returned in the reply.
    ''' ReErr therefore holds whatever text the service left in it, delivered together with the
    ''' Boolean result in one reply message.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/insertSalOutStock", ReplyAction:="http://tempuri.org/ISALManager/insertSalOutStockResponse")>  _
    Function insertSalOutStock(ByVal os As Model.SAL.OutStock.SalOutStockInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/updateSalOutStock", ReplyAction:="http://tempuri.org/ISALManager/updateSalOutStockResponse")>  _
    Function updateSalOutStock(ByVal os As Model.SAL.OutStock.SalOutStockInfo, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' The record is identified by two strings, Code and Code1. deleteQuotation and
    ''' deleteBuyerOrder use the same shape, and the contract does not say how the service combines
    ''' the two.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/deleteSalOutStock", ReplyAction:="http://tempuri.org/ISALManager/deleteSalOutStockResponse")>  _
    Function deleteSalOutStock(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' D is a Date, so it is serialized as an XML date-time value rather than as text.
    ''' getQuotationNewOrderCode and getBuyerOrderNewOrderCode take the same Sort and Date pair.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSalOutStockNewOrderCode", ReplyAction:="http://tempuri.org/ISALManager/getSalOutStockNewOrderCodeResponse")>  _
    Function getSalOutStockNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
    
    ''' <summary>
    ''' ReSalOutStockOrderCheckedBool below has the same parameters. Both identify the order by
    ''' OrderSort and OrderCode and return the Boolean with ReErr in the reply.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReSalOutStockOrderUnCheckedBool", ReplyAction:="http://tempuri.org/ISALManager/ReSalOutStockOrderUnCheckedBoolResponse")>  _
    Function ReSalOutStockOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' bCheckBool and OutBool are two independent flags sent by value, so the caller chooses each
    ''' combination per call. Only the Boolean result and ReErr come back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/UpdateStock", ReplyAction:="http://tempuri.org/ISALManager/UpdateStockResponse")>  _
    Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByVal OutBool As Boolean, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSalOutStockReportDtab", ReplyAction:="http://tempuri.org/ISALManager/getSalOutStockReportDtabResponse")>  _
    Function getSalOutStockReportDtab(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSalOutStockReportDtab1", ReplyAction:="http://tempuri.org/ISALManager/getSalOutStockReportDtab1Response")>  _
    Function getSalOutStockReportDtab1(ByVal OrderSort As String, ByVal OrderCode As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSalOutStockReportDetailsDtab", ReplyAction:="http://tempuri.org/ISALManager/getSalOutStockReportDetailsDtabResponse")>  _
    Function getSalOutStockReportDetailsDtab(ByVal OrderSort As String, ByVal OrderCode As String, ByVal bPrintPrice As Boolean, ByVal PX As String) As String
    
    ''' <summary>
    ''' Type is a String, unlike the Boolean second argument of ReportSalOutStock1, so the two
    ''' report operations cannot be called interchangeably.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportSalOutStock", ReplyAction:="http://tempuri.org/ISALManager/ReportSalOutStockResponse")>  _
    Function ReportSalOutStock(ByVal Filter As String, ByVal Type As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReSalOutStockOrderCheckedBool", ReplyAction:="http://tempuri.org/ISALManager/ReSalOutStockOrderCheckedBoolResponse")>  _
    Function ReSalOutStockOrderCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' The array reply is rebuilt from the message on the caller's side as SalNowPriceInfo
    ''' elements. ReErr comes back in the same reply, next to the array.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getNowPriceInfos", ReplyAction:="http://tempuri.org/ISALManager/getNowPriceInfosResponse")>  _
    Function getNowPriceInfos(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Filter As String, ByRef ReErr As String) As Model.SAL.SalNowPriceInfo()
    
    ''' <summary>
    ''' Info has the same element type that getNowPriceInfos returns, so items received from that
    ''' call can be edited and sent back here. Sort and Code travel beside the array as separate
    ''' parts.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/UpdateNowPrice", ReplyAction:="http://tempuri.org/ISALManager/UpdateNowPriceResponse")>  _
    Function UpdateNowPrice(ByVal Info() As Model.SAL.SalNowPriceInfo, ByVal Sort As String, ByVal Code As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' NewCode is ByRef, so the code the service produces comes back in the reply along with ReErr
    ''' and the Boolean. ReBool is only sent, never returned. BuildGetAccount has the same shape
    ''' with a CheckBool flag.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/BuildNowPriceGetAccount", ReplyAction:="http://tempuri.org/ISALManager/BuildNowPriceGetAccountResponse")>  _
    Function BuildNowPriceGetAccount(ByVal Sort As String, ByVal Code As String, ByRef NewCode As String, ByVal ReBool As Boolean, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReSALOrderCheckBool", ReplyAction:="http://tempuri.org/ISALManager/ReSALOrderCheckBoolResponse")>  _
    Function ReSALOrderCheckBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/deleteMaterielCollate", ReplyAction:="http://tempuri.org/ISALManager/deleteMaterielCollateResponse")>  _
    Function deleteMaterielCollate(ByVal cBuyerCode As String, ByVal cBuyerGoodsCode As String, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/insertMaterielCollate", ReplyAction:="http://tempuri.org/ISALManager/insertMaterielCollateResponse")>  _
    Function insertMaterielCollate(ByVal os As Model.SAL.Buyer.MaterielCollateInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/updateMaterielCollate", ReplyAction:="http://tempuri.org/ISALManager/updateMaterielCollateResponse")>  _
    Function updateMaterielCollate(ByVal os As Model.SAL.Buyer.MaterielCollateInfo, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' This collection getter takes only Filter and has no ReErr. Problems show up only as a fault
    ''' or in whatever array the service returns.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getMaterielCollateInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getMaterielCollateInfoCollectionResponse")>  _
    Function getMaterielCollateInfoCollection(ByVal Filter As String) As Model.SAL.Buyer.MaterielCollateInfo()
    
    ''' <summary>
    ''' This is the widest operation in the contract, with eleven parameters. PzType, DealType and
    ''' VenderType are Integers, while PurchaseDate is a String and so is not converted as a date in
    ''' transit. The Integer result and ReErr return together.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/UpdateOrderToPurchase", ReplyAction:="http://tempuri.org/ISALManager/UpdateOrderToPurchaseResponse")>  _
    Function UpdateOrderToPurchase(ByVal PZBool As Boolean, ByVal PzType As Integer, ByVal DealType As Integer, ByVal VenderType As Integer, ByVal OrderSort As String, ByVal PurchaseDate As String, ByVal VenderCode As String, ByVal PurchasePsn As String, ByVal RequestPsn As String, ByVal Filter As String, ByRef ReErr As String) As Integer
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSpecialGoodsInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getSpecialGoodsInfoCollectionResponse")>  _
    Function getSpecialGoodsInfoCollection(ByVal Filter As String) As Model.SAL.SpecialGoods.SpecialUnitPriceInfo()
    
    ''' <summary>
    ''' cNo selects the special goods record and Filter narrows its detail rows. Both are plain
    ''' strings passed by value.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSpecialGoodsDetailsInfo", ReplyAction:="http://tempuri.org/ISALManager/getSpecialGoodsDetailsInfoResponse")>  _
    Function getSpecialGoodsDetailsInfo(ByVal cNo As String, ByVal Filter As String) As Model.SAL.SpecialGoods.SpecialUnitPriceDetailsInfo()
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/deleteSpecialGoods", ReplyAction:="http://tempuri.org/ISALManager/deleteSpecialGoodsResponse")>  _
    Function deleteSpecialGoods(ByVal cNo As String, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/insertSpecialGoods", ReplyAction:="http://tempuri.org/ISALManager/insertSpecialGoodsResponse")>  _
    Function insertSpecialGoods(ByVal os As Model.SAL.SpecialGoods.SpecialUnitPriceInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/updateSpecialGoods", ReplyAction:="http://tempuri.org/ISALManager/updateSpecialGoodsResponse")>  _
    Function updateSpecialGoods(ByVal os As Model.SAL.SpecialGoods.SpecialUnitPriceInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSpecialGoodsReportDSet", ReplyAction:="http://tempuri.org/ISALManager/getSpecialGoodsReportDSetResponse")>  _
    Function getSpecialGoodsReportDSet(ByVal cNo As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSpecialGoodsReportDtab", ReplyAction:="http://tempuri.org/ISALManager/getSpecialGoodsReportDtabResponse")>  _
    Function getSpecialGoodsReportDtab(ByVal Filter As String) As String
    
    ''' <summary>
    ''' UpdateDate is a String and Bool a Boolean flag, both sent by value. Only the Boolean result
    ''' and ReErr return.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/UpdateEffect", ReplyAction:="http://tempuri.org/ISALManager/UpdateEffectResponse")>  _
    Function UpdateEffect(ByVal cNo As String, ByVal UpdateDate As String, ByVal Bool As Boolean, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportQuotation", ReplyAction:="http://tempuri.org/ISALManager/ReportQuotationResponse")>  _
    Function ReportQuotation(ByVal Filter As String, ByVal OrderBool As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/SumReportQuotation", ReplyAction:="http://tempuri.org/ISALManager/SumReportQuotationResponse")>  _
    Function SumReportQuotation(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReportBuyerOrder", ReplyAction:="http://tempuri.org/ISALManager/ReportBuyerOrderResponse")>  _
    Function ReportBuyerOrder(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/SumReportBuyerOrder", ReplyAction:="http://tempuri.org/ISALManager/SumReportBuyerOrderResponse")>  _
    Function SumReportBuyerOrder(ByVal Filter As String) As String
    
    ''' <summary>
    ''' Besides OrderSort and OrderCode this getter takes a Filter, and it returns a single
    ''' QuotationInfo rather than an array. ReErr is returned alongside it.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationInfo", ReplyAction:="http://tempuri.org/ISALManager/getQuotationInfoResponse")>  _
    Function getQuotationInfo(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Filter As String, ByRef ReErr As String) As Model.SAL.Quotation.QuotationInfo
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getQuotationInfoCollectionResponse")>  _
    Function getQuotationInfoCollection(ByVal Filter As String, ByRef ReErr As String) As Model.SAL.Quotation.QuotationInfo()
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationDSInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getQuotationDSInfoCollectionResponse")>  _
    Function getQuotationDSInfoCollection(ByVal Filter As String, ByRef ReErr As String) As Model.SAL.Quotation.QuotationDetailsInfo()
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/deleteQuotation", ReplyAction:="http://tempuri.org/ISALManager/deleteQuotationResponse")>  _
    Function deleteQuotation(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/insertQuotation", ReplyAction:="http://tempuri.org/ISALManager/insertQuotationResponse")>  _
    Function insertQuotation(ByVal os As Model.SAL.Quotation.QuotationInfo, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' Unlike updateSalOutStock and updateBuyerOrder, which take only the object, this update also
    ''' receives OrderSort and OrderCode as separate parts next to the QuotationInfo.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/updateQuotation", ReplyAction:="http://tempuri.org/ISALManager/updateQuotationResponse")>  _
    Function updateQuotation(ByVal OrderSort As String, ByVal OrderCode As String, ByVal os As Model.SAL.Quotation.QuotationInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationNewOrderCode", ReplyAction:="http://tempuri.org/ISALManager/getQuotationNewOrderCodeResponse")>  _
    Function getQuotationNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
    
    ''' <summary>
    ''' This report returns a string like the other report operations, but it also returns ReErr.
    ''' Callers therefore get error text here, which the Filter-only reports above do not provide.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationReportDtab", ReplyAction:="http://tempuri.org/ISALManager/getQuotationReportDtabResponse")>  _
    Function getQuotationReportDtab(ByVal Filter As String, ByRef ReErr As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationReportDtab1", ReplyAction:="http://tempuri.org/ISALManager/getQuotationReportDtab1Response")>  _
    Function getQuotationReportDtab1(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getQuotationReportDetailsDtab", ReplyAction:="http://tempuri.org/ISALManager/getQuotationReportDetailsDtabResponse")>  _
    Function getQuotationReportDetailsDtab(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderInfoCollectionResponse")>  _
    Function getBuyerOrderInfoCollection(ByVal Filter As String, ByRef ReErr As String) As Model.SAL.BuyerOrderInfo()
    
    ''' <summary>
    ''' The return type is the same BuyerOrderInfo array as getBuyerOrderInfoCollection, with the
    ''' same Filter and ReErr parameters. The difference between the two lies only in the service.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getChooseInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getChooseInfoCollectionResponse")>  _
    Function getChooseInfoCollection(ByVal Filter As String, ByRef ReErr As String) As Model.SAL.BuyerOrderInfo()
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderInfo", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderInfoResponse")>  _
    Function getBuyerOrderInfo(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Model.SAL.BuyerOrderInfo
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/insertBuyerOrder", ReplyAction:="http://tempuri.org/ISALManager/insertBuyerOrderResponse")>  _
    Function insertBuyerOrder(ByVal os As Model.SAL.BuyerOrderInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/updateBuyerOrder", ReplyAction:="http://tempuri.org/ISALManager/updateBuyerOrderResponse")>  _
    Function updateBuyerOrder(ByVal os As Model.SAL.BuyerOrderInfo, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/deleteBuyerOrder", ReplyAction:="http://tempuri.org/ISALManager/deleteBuyerOrderResponse")>  _
    Function deleteBuyerOrder(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderNewOrderCode", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderNewOrderCodeResponse")>  _
    Function getBuyerOrderNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
    
    ''' <summary>
    ''' This returns a whole BuyerOrderInfo rather than a Boolean. The caller gets the order data
    ''' itself back from a call named as a validation.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ValidateBuyerOrderData", ReplyAction:="http://tempuri.org/ISALManager/ValidateBuyerOrderDataResponse")>  _
    Function ValidateBuyerOrderData(ByVal cOrderSort As String, ByVal cOrderCode As String, ByVal Filter As String, ByVal ReErr As String) As Model.SAL.BuyerOrderInfo
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderDetailsInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderDetailsInfoCollectionResponse")>  _
    Function getBuyerOrderDetailsInfoCollection(ByVal Filter As String, ByVal ReErr As String) As Model.SAL.BuyerOrderDetailsInfo()
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderReportDtab", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderReportDtabResponse")>  _
    Function getBuyerOrderReportDtab(ByVal Filter As String, ByRef ReErr As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderReportDtab1", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderReportDtab1Response")>  _
    Function getBuyerOrderReportDtab1(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As String
    
    ''' <summary>
    ''' bPrintUnitPrice is sent by value with the order identifiers. The returned string and ReErr
    ''' are the only values that come back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getBuyerOrderReportDetailsDtab", ReplyAction:="http://tempuri.org/ISALManager/getBuyerOrderReportDetailsDtabResponse")>  _
    Function getBuyerOrderReportDetailsDtab(ByVal OrderSort As String, ByVal OrderCode As String, ByVal bPrintUnitPrice As Boolean, ByRef ReErr As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ReBuyerOrderUnCheckedBool", ReplyAction:="http://tempuri.org/ISALManager/ReBuyerOrderUnCheckedBoolResponse")>  _
    Function ReBuyerOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' NewCode comes back in the reply like ReErr. CheckBool is sent one way as a flag chosen by
    ''' the caller.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/BuildGetAccount", ReplyAction:="http://tempuri.org/ISALManager/BuildGetAccountResponse")>  _
    Function BuildGetAccount(ByVal Sort As String, ByVal Code As String, ByRef NewCode As String, ByVal CheckBool As Boolean, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' This check returns a String rather than a Boolean, so the caller reads the result as text,
    ''' and ReErr is returned alongside it.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ValidateStockBoolChecked", ReplyAction:="http://tempuri.org/ISALManager/ValidateStockBoolCheckedResponse")>  _
    Function ValidateStockBoolChecked(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As String
    
    ''' <summary>
    ''' iNum is a Decimal, so fractional quantities pass through without rounding. The answer is a
    ''' Boolean plus ReErr.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/ValidateStockBool", ReplyAction:="http://tempuri.org/ISALManager/ValidateStockBoolResponse")>  _
    Function ValidateStockBool(ByVal cGoodsCode As String, ByVal iNum As Decimal, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' Decimal is a value type, so the reply always carries a number even when the service reports
    ''' a problem. Any error text arrives through ReErr.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getStockNum", ReplyAction:="http://tempuri.org/ISALManager/getStockNumResponse")>  _
    Function getStockNum(ByVal cGoodsCode As String, ByRef ReErr As String) As Decimal
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/UpdateSALDate", ReplyAction:="http://tempuri.org/ISALManager/UpdateSALDateResponse")>  _
    Function UpdateSALDate(ByVal Sort As String, ByVal Code As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' iIndex1 and iIndex2 are typed String despite their prefix, so the service must parse them.
    ''' The result is an Integer returned with ReErr.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/EndSalOrder", ReplyAction:="http://tempuri.org/ISALManager/EndSalOrderResponse")>  _
    Function EndSalOrder(ByVal Sort As String, ByVal Code As String, ByVal iIndex1 As String, ByVal iIndex2 As String, ByRef ReErr As String) As Integer
    
    ''' <summary>
    ''' There is no ReErr here. JZPrice is a Decimal and CheckDate a String, and a False reply
    ''' carries no text of its own.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/GetAccountPrice", ReplyAction:="http://tempuri.org/ISALManager/GetAccountPriceResponse")>  _
    Function GetAccountPrice(ByVal Sort As String, ByVal Code As String, ByVal JZPrice As Decimal, ByVal CheckDate As String, ByVal Remark As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSalOutStockInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getSalOutStockInfoCollectionResponse")>  _
    Function getSalOutStockInfoCollection(ByVal Filter As String, ByRef ReErr As String) As Model.SAL.OutStock.SalOutStockInfo()
    
    ''' <summary>
    ''' This single-record getter takes a Filter beside OrderSort and OrderCode, matching
    ''' getQuotationInfo, and returns ReErr with the SalOutStockInfo.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getSalOutStockInfo", ReplyAction:="http://tempuri.org/ISALManager/getSalOutStockInfoResponse")>  _
    Function getSalOutStockInfo(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Filter As String, ByRef ReErr As String) As Model.SAL.OutStock.SalOutStockInfo
    
    ''' <summary>
    ''' Unlike getSalOutStockInfoCollection, this detail getter has no ReErr. Only the array, or a
    ''' fault, comes back.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/ISALManager/getOutGoodsDetailsInfoCollection", ReplyAction:="http://tempuri.org/ISALManager/getOutGoodsDetailsInfoCollectionResponse")>  _
    Function getOutGoodsDetailsInfoCollection(ByVal Filter As String) As Model.SAL.OutStock.SalOutStockDetailsInfo()
End Interface
