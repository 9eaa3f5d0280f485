Imports DbHelperSQL
Imports Model.INV.Bill
Namespace INV.Bill
    ''' <summary>
    ''' TF transfers, one row a line in INVTF, each moving its quantity from cStockCode to
    ''' cInStockCode.
    ''' </summary>
    Public Class DINVTF
        ''' <summary>
        ''' Lines is True, so Insert first deletes the document's row that has no goods code, and
        ''' Update also matches on cGoodsCode and cStockCode. No report name is given, so the report
        ''' calls read INVTF itself.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVTF", "cTF01", "cTF03", True)
        Public Shared Function Create() As DINVTF
            Return New DINVTF
        End Function
        ''' <summary>
        ''' Removes every row under the two keys, the header and all lines; an empty key matches
        ''' only empty columns.
        ''' </summary>
        Public Function Delete(ByVal cTF01 As String, ByVal cTF03 As String, ByRef ReErr As String) As ExecResult
            Return T.Delete(cTF01, cTF03, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVTFInfo, ByRef ReErr As String) As ExecResult
            Return T.Insert(mdl, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVTFInfo, ByRef ReErr As String) As ExecResult
            Return T.Update(mdl, ReErr)
        End Function
        ''' <summary>
        ''' Moves each line's quantity between its two stocks (bCheckBool True), or back (False).
        ''' </summary>
        Public Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
            Dim Sign As Integer = If(bCheckBool, 1, -1)
            ' The first operation takes each line's summed quantity from cStockCode and the second
            ' adds it to cInStockCode. A line of 5 posted with True gives its source stock -5 and
            ' its target +5; False gives +5 and -5.
            Return DbHelper.ExecuteList(New DbOperationList From {T.PostOperation(Sort, Code, -Sign), T.PostOperation(Sort, Code, Sign, "cInStockCode")}, ReErr)
        End Function
        Public Function getInfo(ByVal Filter As String) As INVTFInfoCollection
            ' No values are passed, so Filter, which must begin with " and", can use no @p
            ' parameter; an empty Filter returns every row.
            Return T.Find(Of INVTFInfo, INVTFInfoCollection)(Filter)
        End Function
        ''' <summary>
        ''' The lines of the documents the keys name; bp does not narrow them.
        ''' </summary>
        Public Function getInfoCollection(ByVal bp As String, ByVal cTF01 As String, ByVal cTF03 As String) As INVTFInfoCollection
            Return T.Load(Of INVTFInfo, INVTFInfoCollection)(cTF01, cTF03)
        End Function
        Public Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
            Return T.NewCode(Sort, D)
        End Function
        Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String
            ' Pstr is the sort prefix, and a serial whose code is already in OrderCodeList is
            ' skipped.
            Return T.NewCode(Pstr, datevalue, OrderCodeList)
        End Function
        Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
            Return T.ReportDSet(OrderSort, OrderCode)
        End Function
        Public Function getReportDtab(ByVal Filter As String) As DataTable
            Return T.ReportDtab(Filter)
        End Function
    End Class
End Namespace
