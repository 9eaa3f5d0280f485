' Handles purchase orders keyed by order sort and order code, in the same shape as the stock order
' class. Every lookup, code-generation and report method returns Nothing. Each write, re-check and
' payment-account call returns True, and EndPUROrder returns 0. No method reads its arguments or
' writes ReErr, so callers must treat Nothing as a normal result and cannot rely on ReErr to
' explain a failure.
Imports CustomCommon
Imports CustomCommon.Entity
Imports BLL.Sequence
Namespace PUR.Purchase
Public Class PurchaseInfo

    Public Shared Function Create() As PurchaseInfo
        Return New PurchaseInfo()
    End Function

    Public Function getInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Purchase.PurchaseInfo)

        Return Nothing
    End Function

    Public Function getInfo(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Filter As String = "") As Model.PUR.Purchase.PurchaseInfo

        Return Nothing
    End Function

    Public Function insert(ByVal os As Model.PUR.Purchase.PurchaseInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    Public Function update(ByVal OrderSort As String, ByVal OrderCode As String, ByVal os As Model.PUR.Purchase.PurchaseInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    Public Function delete(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean

        Return True
    End Function


    ''' <summary>
    ''' The optional D takes the default Date value when omitted, but neither it nor Sort is read
    ''' before Nothing is returned.
    ''' </summary>
    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
       
        Return Nothing
    End Function

    Public Function getDSInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Purchase.PurchaseDetailsInfo)

        Return Nothing
    End Function

    Public Function Report(ByVal Filter As String) As DataTable
        Return Nothing
    End Function

    Public Function SumReport(ByVal Filter As String) As DataTable
        Return Nothing
    End Function

    Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
       
        Return Nothing
    End Function

    Public Function getReportDtab(ByVal Filter As String) As DataTable

        Return Nothing
    End Function

    Public Function ReOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function
    ''' <summary>
    ''' NewCode keeps whatever the caller passed in, since it is not assigned before True is
    ''' returned.
    ''' </summary>
    Public Function BuildPayAccount(ByVal Sort As String, ByVal Code As String, ByRef NewCode As String, ByVal CheckBool As Boolean, ByRef ReErr As String) As Boolean


        Return True
    End Function

    ''' <summary>
    ''' The Integer result is always 0.
    ''' </summary>
    Public Function EndPUROrder(ByVal Sort As String, ByVal Code As String, ByVal iIndex1 As String, ByVal iIndex2 As String, ByRef ReErr As String) As Integer

        ' iIndex1 and iIndex2 are declared as strings rather than numbers, and neither is read;
        ' ReErr is not set either.
        Return 0
    End Function
   
End Class


End Namespace
