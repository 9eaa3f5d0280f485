Imports DbHelperSQL
Namespace ARP
    Public Class OrderSort
        Public Shared Function Create() As OrderSort
            Return New OrderSort
        End Function
        Public Function Delete(ByVal cOrderSort As String) As Boolean
            ' True only when a row was deleted; unlike the ExecResult classes, a database error is
            ' thrown to the caller.
            Return DbHelper.Execute("delete from ARP_OrderSort where OrderSort=@p0", cOrderSort) > 0
        End Function
        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Model.ARP.OrderSort)
            Return ModelLoader.LoadCollection(Of Model.ARP.OrderSort)(Dtab)
        End Function
        Public Function update(ByVal os As Model.ARP.OrderSort) As Boolean
            ' Keyed on OrderSort, so every other column os shares with ARP_OrderSort is
            ' overwritten; False when no row has that key.
            Dim Op As DbOperation = DbHelper.UpdateOperation("ARP_OrderSort", os, "OrderSort")
            Return DbHelper.Execute(Op.Sql, Op.Values) > 0
        End Function
    End Class
End Namespace
