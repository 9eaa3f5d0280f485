Imports DbHelperSQL
Namespace CDM.Buyer
    ''' <summary>
    ''' Customers in CDM_WHBuyer, keyed by BuyerCode.
    ''' </summary>
    Public Class BuyerInfo
        Public Shared Function Create() As BuyerInfo
            Return New BuyerInfo
        End Function
        Public Function LoadInfoCollection(ByVal dt As DataTable) As ObjectCollection(Of Model.CDM.Buyer.BuyerInfo)
            ' Delegates the row-to-model mapping to the generic ModelLoader.LoadCollection for
            ' BuyerInfo.
            Return ModelLoader.LoadCollection(Of Model.CDM.Buyer.BuyerInfo)(dt)
        End Function
        Public Function UpdateInfo(ByVal os As Model.CDM.Buyer.BuyerInfo) As Boolean
            ' Builds the update for CDM_WHBuyer from os, with BuyerCode as the key column.
            Dim Op As DbOperation = DbHelper.UpdateOperation("CDM_WHBuyer", os, "BuyerCode")
            ' Returns True only when Execute reports at least one affected row, so a BuyerCode
            ' with no matching row yields False.
            Return DbHelper.Execute(Op.Sql, Op.Values) > 0
        End Function
    End Class
End Namespace
