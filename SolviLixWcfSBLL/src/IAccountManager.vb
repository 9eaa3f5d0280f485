' Declares a WCF request-reply service contract for reading, creating, changing, deleting,
' checking and reporting on account orders of the Model.ARP.GatherAccount types. Each call goes
' out as a SOAP message whose Action header is fixed per operation, and the reply carries the
' return value along with any ByRef arguments. Record lookups return model objects or arrays of
' them. The other query operations each return a single String that the caller must interpret.
' Option Strict and Option Explicit require explicit conversions and declarations throughout.
Option Strict On
Option Explicit On



''' <summary>
''' The ConfigurationName must match the contract named in the endpoint entry of the application
''' configuration, or that endpoint cannot be resolved to this interface. Renaming the interface
''' does not change that lookup name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
 System.ServiceModel.ServiceContractAttribute(ConfigurationName:="WcfSBLL.IAccountManager")>  _
Public Interface IAccountManager
    
    ''' <summary>
    ''' Fetches one account by the pair OrderSort and OrderCode, with Filter as an extra string
    ''' criterion. The Action and ReplyAction URIs on this and every other operation must match the
    ''' ones the service side dispatches on, or the message is not matched.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountInfo", ReplyAction:="http://tempuri.org/IAccountManager/getAccountInfoResponse")>  _
    Function getAccountInfo(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Filter As String) As Model.ARP.GatherAccount.GatherAccountInfo
    
    ''' <summary>
    ''' Returns an array of account headers selected by Filter. An empty result may arrive as an
    ''' empty array or as Nothing, so callers should test for both.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountInfoCollection", ReplyAction:="http://tempuri.org/IAccountManager/getAccountInfoCollectionResponse")>  _
    Function getAccountInfoCollection(ByVal Filter As String) As Model.ARP.GatherAccount.GatherAccountInfo()
    
    ''' <summary>
    ''' Uses the same filter pattern as the header query, but its elements are detail records, so
    ''' headers and details need separate round trips.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountDSInfoCollection", ReplyAction:="http://tempuri.org/IAccountManager/getAccountDSInfoCollectionResponse")>  _
    Function getAccountDSInfoCollection(ByVal Filter As String) As Model.ARP.GatherAccount.GatherAccountDetailsInfo()
    
    ''' <summary>
    ''' Another filter query, returning ARPLCInfo elements rather than account headers.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountHXInfoCollection", ReplyAction:="http://tempuri.org/IAccountManager/getAccountHXInfoCollectionResponse")>  _
    Function getAccountHXInfoCollection(ByVal Filter As String) As Model.ARP.GatherAccount.ARPLCInfo()
    
    ''' <summary>
    ''' D is serialized as a DateTime, so its time of day and Kind reach the service along with the
    ''' date. The result for the given Sort comes back as plain text.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountNewOrderCode", ReplyAction:="http://tempuri.org/IAccountManager/getAccountNewOrderCodeResponse")>  _
    Function getAccountNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
    
    ''' <summary>
    ''' The Boolean reports the outcome and ReErr comes back in the reply. A ByRef argument is sent
    ''' in the request and returned in the reply, so whatever the caller puts in ReErr beforehand
    ''' also reaches the service.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/deleteAccount", ReplyAction:="http://tempuri.org/IAccountManager/deleteAccountResponse")>  _
    Function deleteAccount(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' os is serialized into the request. Any changes the service makes to it are not seen in the
    ''' caller's object; only the Boolean and ReErr return.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/insertAccount", ReplyAction:="http://tempuri.org/IAccountManager/insertAccountResponse")>  _
    Function insertAccount(ByVal os As Model.ARP.GatherAccount.GatherAccountInfo, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' The target is named by OrderSort and OrderCode, passed separately from the replacement
    ''' values in os. ReErr returns as it does in the other writing operations.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/updateAccount", ReplyAction:="http://tempuri.org/IAccountManager/updateAccountResponse")>  _
    Function updateAccount(ByVal OrderSort As String, ByVal OrderCode As String, ByVal os As Model.ARP.GatherAccount.GatherAccountInfo, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' The report comes back as one String rather than a typed table, so the caller must parse its
    ''' content. What Bool changes is decided by the service.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountReportDSet", ReplyAction:="http://tempuri.org/IAccountManager/getAccountReportDSetResponse")>  _
    Function getAccountReportDSet(ByVal OrderSort As String, ByVal OrderCode As String, ByVal cAccountType As String, ByVal Bool As Boolean) As String
    
    ''' <summary>
    ''' Takes a free Filter plus cAccountType and returns its content as a String, like
    ''' getAccountReportDSet.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/getAccountReportDtab", ReplyAction:="http://tempuri.org/IAccountManager/getAccountReportDtabResponse")>  _
    Function getAccountReportDtab(ByVal Filter As String, ByVal cAccountType As String) As String
    
    ''' <summary>
    ''' Check and uncheck form a pair, but the uncheck call takes no AccountType. The service must
    ''' therefore identify the order from OrderSort and OrderCode alone.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReAccountOrderCheckedBool", ReplyAction:="http://tempuri.org/IAccountManager/ReAccountOrderCheckedBoolResponse")>  _
    Function ReAccountOrderCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal AccountType As String, ByRef ReErr As String) As Boolean
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReAccountOrderUnCheckedBool", ReplyAction:="http://tempuri.org/IAccountManager/ReAccountOrderUnCheckedBoolResponse")>  _
    Function ReAccountOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' The CheckBool flag travels with the order key and AccountType. As with the other writing
    ''' calls, failure text returns through ReErr.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/UpdateUnGetAccountPrice", ReplyAction:="http://tempuri.org/IAccountManager/UpdateUnGetAccountPriceResponse")>  _
    Function UpdateUnGetAccountPrice(ByVal OrderSort As String, ByVal OrderCode As String, ByVal CheckBool As Boolean, ByVal AccountType As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' CheckDate is passed as a String rather than a Date, so its format is agreed between caller
    ''' and service and is not enforced by the contract.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/UpdateAccountCheckSalState", ReplyAction:="http://tempuri.org/IAccountManager/UpdateAccountCheckSalStateResponse")>  _
    Function UpdateAccountCheckSalState(ByVal cSort As String, ByVal cCode As String, ByVal Code As String, ByVal AccountType As String, ByVal CheckDate As String, ByVal SendName As String, ByRef ReErr As String) As Boolean
    
    ''' <summary>
    ''' Selects by buyer code, money code and account type, and returns the result as a String.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReYsDtab", ReplyAction:="http://tempuri.org/IAccountManager/ReYsDtabResponse")>  _
    Function ReYsDtab(ByVal BuyerCode As String, ByVal MoneyCode As String, ByVal AccountType As String) As String
    
    ''' <summary>
    ''' Filter and Filter1 travel as two separate message parts. VenderStatementsDtab has the same
    ''' shape.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/BuyerStatementsDtab", ReplyAction:="http://tempuri.org/IAccountManager/BuyerStatementsDtabResponse")>  _
    Function BuyerStatementsDtab(ByVal Filter As String, ByVal Filter1 As String) As String
    
    ''' <summary>
    ''' ReportAccount and SumReportAccount share their parameter list, so the same Filter and type
    ''' can drive both a detail call and a summary call.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReportAccount", ReplyAction:="http://tempuri.org/IAccountManager/ReportAccountResponse")>  _
    Function ReportAccount(ByVal Filter As String, ByVal cAccountType As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/SumReportAccount", ReplyAction:="http://tempuri.org/IAccountManager/SumReportAccountResponse")>  _
    Function SumReportAccount(ByVal Filter As String, ByVal cAccountType As String) As String
    
    ''' <summary>
    ''' GetSafetyDtab and PaySafetyDtab each take only a filter string.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/GetSafetyDtab", ReplyAction:="http://tempuri.org/IAccountManager/GetSafetyDtabResponse")>  _
    Function GetSafetyDtab(ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/PaySafetyDtab", ReplyAction:="http://tempuri.org/IAccountManager/PaySafetyDtabResponse")>  _
    Function PaySafetyDtab(ByVal Filter As String) As String
    
    ''' <summary>
    ''' XmlDtab is sent whole inside the request, so its size counts directly against the message
    ''' size limits of the binding. DateStr and Dw are plain strings as well.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/GetAccountAgeDtab", ReplyAction:="http://tempuri.org/IAccountManager/GetAccountAgeDtabResponse")>  _
    Function GetAccountAgeDtab(ByVal DateStr As String, ByVal Dw As String, ByVal XmlDtab As String, ByVal Filter As String, ByVal AccountDateBool As Boolean) As String
    
    ''' <summary>
    ''' Has the same parameter list as GetAccountAgeDtab. Changing either signature changes the wire
    ''' message, and the service side must change to match.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/PayAccountAgeDtab", ReplyAction:="http://tempuri.org/IAccountManager/PayAccountAgeDtabResponse")>  _
    Function PayAccountAgeDtab(ByVal DateStr As String, ByVal Dw As String, ByVal XmlDtab As String, ByVal Filter As String, ByVal AccountDateBool As Boolean) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/VenderStatementsDtab", ReplyAction:="http://tempuri.org/IAccountManager/VenderStatementsDtabResponse")>  _
    Function VenderStatementsDtab(ByVal Filter As String, ByVal Filter1 As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReceivablePayDtab", ReplyAction:="http://tempuri.org/IAccountManager/ReceivablePayDtabResponse")>  _
    Function ReceivablePayDtab(ByVal Filter As String) As String
    
    ''' <summary>
    ''' date1 and date2 are Strings, so the range bounds are not type-checked by the contract.
    ''' GroupType is passed through as text.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReceivablePaySumDtab", ReplyAction:="http://tempuri.org/IAccountManager/ReceivablePaySumDtabResponse")>  _
    Function ReceivablePaySumDtab(ByVal GroupType As String, ByVal date1 As String, ByVal date2 As String, ByVal Filter As String) As String
    
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReceivableAccountDtab", ReplyAction:="http://tempuri.org/IAccountManager/ReceivableAccountDtabResponse")>  _
    Function ReceivableAccountDtab(ByVal Filter As String) As String
    
    ''' <summary>
    ''' Has the same shape as ReceivablePaySumDtab: a group type, two date strings and a filter.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReceivableAccountSumDtab", ReplyAction:="http://tempuri.org/IAccountManager/ReceivableAccountSumDtabResponse")>  _
    Function ReceivableAccountSumDtab(ByVal GroupType As String, ByVal date1 As String, ByVal date2 As String, ByVal Filter As String) As String
    
    ''' <summary>
    ''' Returns only a Boolean with no ReErr, so a False result carries no error text back to the
    ''' caller.
    ''' </summary>
    <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IAccountManager/ReARPOrderBool", ReplyAction:="http://tempuri.org/IAccountManager/ReARPOrderBoolResponse")>  _
    Function ReARPOrderBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal OrderType As String) As Boolean
End Interface
