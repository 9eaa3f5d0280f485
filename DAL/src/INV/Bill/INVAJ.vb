Imports Model.INV.Bill
Namespace INV.Bill
    ''' <summary>
    ''' INVAJ implements each member by passing it to one shared BillTable.
    ''' </summary>
    Public Interface IINVAJ
        Function Delete(ByVal cAJ01 As String, ByVal cAJ02 As String, ByRef ReErr As String) As ExecResult
        Function Insert(ByVal mdl As INVAJInfo, ByRef ReErr As String) As ExecResult
        Function Update(ByVal mdl As INVAJInfo, ByRef ReErr As String) As ExecResult
        Function UpdateStockOnHandTable(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
        Function getINVAJInfoCollection(ByVal bp As String, ByVal cAJ01 As String, ByVal cAJ02 As String) As INVAJInfoCollection
        Function getInfo(ByVal Filter As String) As INVAJInfoCollection
        Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
        Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String
        Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
        Function getReportDtab(ByVal Filter As String) As DataTable
    End Interface
    ''' <summary>
    ''' AJ stock adjustments, one row a line in INVAJ; their report data is vINVAJReport.
    ''' </summary>
    Public Class INVAJ
        Implements IINVAJ
        ''' <summary>
        ''' Lines is True, so Insert removes the document's goods-less header row and adds the line
        ''' in one operation list. Update matches a line on cGoodsCode and cStockCode as well as the
        ''' two keys. The report calls read vINVAJReport instead of INVAJ.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVAJ", "cAJ01", "cAJ02", True, "vINVAJReport")
        Public Shared Function Create() As INVAJ
            Return New INVAJ
        End Function
        ''' <summary>
        ''' Removes the header and every line filed under cAJ01 and cAJ02; an empty key matches only
        ''' rows with an empty column, not all rows.
        ''' </summary>
        Public Function Delete(ByVal cAJ01 As String, ByVal cAJ02 As String, ByRef ReErr As String) As ExecResult Implements IINVAJ.Delete
            Return T.Delete(cAJ01, cAJ02, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVAJInfo, ByRef ReErr As String) As ExecResult Implements IINVAJ.Insert
            Return T.Insert(mdl, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVAJInfo, ByRef ReErr As String) As ExecResult Implements IINVAJ.Update
            Return T.Update(mdl, ReErr)
        End Function
        ''' <summary>
        ''' Adds each line's quantity to its stock (bCheckBool True), or takes it back (False).
        ''' </summary>
        Public Function UpdateStockOnHandTable(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean Implements IINVAJ.UpdateStockOnHandTable
            ' The quantities go into INV_Stock through an insert that adds to iNum when the goods
            ' and stock pair already exists. Only rows with a goods code count, summed per goods
            ' and stock and multiplied by 1 or -1.
            Return T.Post(Sort, Code, bCheckBool, ReErr)
        End Function
        ''' <summary>
        ''' The lines of the documents the keys name; bp does not narrow them.
        ''' </summary>
        Public Function getINVAJInfoCollection(ByVal bp As String, ByVal cAJ01 As String, ByVal cAJ02 As String) As INVAJInfoCollection Implements IINVAJ.getINVAJInfoCollection
            ' Empty or Nothing keys widen the match: with both empty, every AJ line is returned,
            ' ordered by cAJ01 and then cAJ02.
            Return T.Load(Of INVAJInfo, INVAJInfoCollection)(cAJ01, cAJ02)
        End Function
        Public Function getInfo(ByVal Filter As String) As INVAJInfoCollection Implements IINVAJ.getInfo
            Return T.Find(Of INVAJInfo, INVAJInfoCollection)(Filter)
        End Function
        Public Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String Implements IINVAJ.getNewOrderCode
            ' The code is Sort, then the date as yyyyMMdd, then a four-digit serial. If the
            ' highest serial already stored under that prefix is 0007, the result ends in 0008;
            ' with none stored, it ends in 0001.
            Return T.NewCode(Sort, D)
        End Function
        Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String Implements IINVAJ.getNewOrderCode_byOrderSort
            Return T.NewCode(Pstr, datevalue, OrderCodeList)
        End Function
        Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet Implements IINVAJ.getReportDSet
            ' Both keys must match exactly; an empty key here does not mean every row.
            Return T.ReportDSet(OrderSort, OrderCode)
        End Function
        Public Function getReportDtab(ByVal Filter As String) As DataTable Implements IINVAJ.getReportDtab
            ' Filter is a whole condition without the word where; an empty or Nothing Filter
            ' returns every report row.
            Return T.ReportDtab(Filter)
        End Function
    End Class
End Namespace
