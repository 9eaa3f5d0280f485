' Looks up, stores and numbers order sorts. Every lookup and the order-code generator return
' Nothing, and insert, delete and update return True, without reading the model or key passed in.
' Unlike the order classes, the write methods take no ReErr, so the True result is the only signal
' a caller gets.
Imports CustomCommon
Imports CustomCommon.Entity
Imports BLL.Sequence
Namespace PUR
Public Class OrderSort

    Public Shared Function Create() As OrderSort
        Return New OrderSort()
    End Function


    Public Function getOrderSort_byOrderSort(ByVal OrderSort As String) As Model.PUR.OrderSort

       
        Return Nothing

    End Function


    Public Function getOrderSortCollection_byOrderCharacter(ByVal Character As String) As ObjectCollection(Of Model.PUR.OrderSort)
        
        Return Nothing
    End Function

    Public Function getOrderSortCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.OrderSort)

        Return Nothing
    End Function

    Public Function insert(ByVal os As Model.PUR.OrderSort) As Boolean

        Return True
    End Function

    Public Function delete(ByVal cOrderSort As String) As Boolean

        Return True
    End Function

    Public Function update(ByVal os As Model.PUR.OrderSort) As Boolean

        Return True
    End Function


    ''' <summary>
    ''' Neither OrderCodeList nor os is read, so existing codes never influence the result, which is
    ''' Nothing.
    ''' </summary>
    Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal os As Model.PUR.OrderSort, Optional ByVal datevalue As Date = Nothing) As String
       
        Return Nothing
    End Function


End Class
End Namespace
