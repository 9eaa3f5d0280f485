' Exposes stock order operations keyed by an order sort and order code pair. Each lookup,
' code-generation and report method returns Nothing without reading its arguments. Each insert,
' update, delete, re-check and stock update returns True and leaves the ByRef ReErr as the caller
' passed it. Callers therefore cannot tell a completed action from one that did nothing, and must
' guard every returned collection, model, table or data set against Nothing.
Imports CustomCommon
Imports CustomCommon.Entity
Imports BLL.Sequence
Namespace PUR.Inventory
Public Class StockOrderInfo

    ''' <summary>
    ''' Each call builds a fresh instance, and since the class holds no fields, no state is shared
    ''' between instances.
    ''' </summary>
    Public Shared Function Create() As StockOrderInfo
        Return New StockOrderInfo()
    End Function

    Public Function getInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Inventory.StockOrderInfo)

       
        Return Nothing
    End Function

    Public Function getInfo(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Filter As String = "") As Model.PUR.Inventory.StockOrderInfo

       
        Return Nothing
    End Function
    Public Function insert(ByVal os As Model.PUR.Inventory.StockOrderInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    Public Function update(ByVal OrderSort As String, ByVal OrderCode As String, ByVal os As Model.PUR.Inventory.StockOrderInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function
    Public Function delete(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean

        Return True
    End Function
    ''' <summary>
    ''' When D is omitted it takes the default Date value, but neither D nor Sort is read before
    ''' Nothing is returned.
    ''' </summary>
    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
       
        Return Nothing
    End Function

    Public Function ReOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function


    Public Function ReOrderCheckBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function
    Public Function ReOrderCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Both flags are ignored, so the result is True whether stock is meant to go in or out.
    ''' </summary>
    Public Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByVal InBool As Boolean, ByRef ReErr As String) As Boolean

        Return True
    End Function


    Public Function getDSInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Inventory.StockOrderDetailsInfo)

      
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
End Class


End Namespace
