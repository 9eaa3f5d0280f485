Imports DbHelperSQL
Imports Model.CDM.BillPF
Namespace CDM.BillPF
    ''' <summary>
    ''' Bill print formats in CDM_WHBillPF, keyed by OrderSort and OrderCode.
    ''' </summary>
    Public Class BillPF
        Public Shared Function Create() As BillPF
            Return New BillPF
        End Function
        Public Function Delete(ByVal cstr01 As String, ByVal cstr02 As String) As ExecResult
            ' cstr01 is matched to OrderSort and cstr02 to OrderCode; Fail when no row matches.
            Return Exec(New DbOperation("delete from CDM_WHBillPF where OrderSort=@p0 and OrderCode=@p1", cstr01, cstr02))
        End Function
        Public Function Insert(ByVal mdl As BillPFInfo) As ExecResult
            ' Exec catches the error, so a duplicate key or any other database error comes back as
            ' Fail.
            Return Exec(DbHelper.InsertOperation("CDM_WHBillPF", mdl))
        End Function
        Public Function LoadCollection(ByVal dt As DataTable) As BillPFInfoCollection
            Return ModelLoader.LoadCollection(Of BillPFInfo, BillPFInfoCollection)(dt)
        End Function
        Public Function Update(ByVal mdl As BillPFInfo) As ExecResult
            ' With a model sharing three other columns, those become @p0 to @p2 and the keys
            ' OrderSort and OrderCode @p3 and @p4.
            Return Exec(DbHelper.UpdateOperation("CDM_WHBillPF", mdl, "OrderSort", "OrderCode"))
        End Function
    End Class
End Namespace
