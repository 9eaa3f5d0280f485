Imports DbHelperSQL
Imports Model.INV.Bill
Namespace INV.Bill
    Public Interface IINVPA
        Function Delete(ByVal cPA01 As String, ByVal cPA03 As String, ByRef ReErr As String) As ExecResult
        Function Insert(ByVal mdl As INVPAInfo, ByRef ReErr As String) As ExecResult
        Function RePpperLimitBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Bool As Boolean, ByRef ReErr As String) As String
        Function Update(ByVal mdl As INVPAInfo, ByRef ReErr As String) As ExecResult
        Function UpdateStockOnHandTable(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
        Function getINVPAInfoCollection(ByVal bp As String, ByVal cPA01 As String, ByVal cPA03 As String) As INVPAInfoCollection
        Function getInfo(ByVal Filter As String, ByVal OrderType As String) As INVPAInfoCollection
        Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
        Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String
        Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
        Function getReportDtab(ByVal Filter As String) As DataTable
    End Interface
    ''' <summary>
    ''' PA other receipts, one row a line in INVPA.
    ''' </summary>
    Public Class INVPA
        Implements IINVPA
        ''' <summary>
        ''' Shared by every instance and keyed by cPA01 and cPA03, the same columns that
        ''' RePpperLimitBool and getInfo name in their SQL.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVPA", "cPA01", "cPA03", True)
        Public Shared Function Create() As INVPA
            Return New INVPA
        End Function
        Public Function Delete(ByVal cPA01 As String, ByVal cPA03 As String, ByRef ReErr As String) As ExecResult Implements IINVPA.Delete
            Return T.Delete(cPA01, cPA03, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVPAInfo, ByRef ReErr As String) As ExecResult Implements IINVPA.Insert
            Return T.Insert(mdl, ReErr)
        End Function
        ''' <summary>
        ''' The goods (comma-joined, "" for none) whose stock posting (Bool True) or reversing (False)
        ''' the document would take below zero.
        ''' </summary>
        Public Function RePpperLimitBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Bool As Boolean, ByRef ReErr As String) As String Implements IINVPA.RePpperLimitBool
            ' Groups the document's lines by goods and stock and left-joins the on-hand row, so a
            ' pair with no INV_Stock row counts as 0. It keeps the pairs where on-hand plus the
            ' lines' total times the sign (1 for True, -1 for False) is below 0. Example: with 5
            ' on hand, lines totalling 8 and Bool False, 5 - 8 = -3, so the goods is listed.
            ' s.iNum sits in the group by so that the having clause can use it. A goods short at
            ' two stocks appears twice. With no short pair, string_agg yields null, which
            ' Convert.ToString turns into "".
            Return Convert.ToString(DbHelper.ExecuteScalar("select string_agg(cGoodsCode, ',' order by cGoodsCode) from (select l.cGoodsCode from INVPA l left join INV_Stock s" &
                " on s.cGoodsCode=l.cGoodsCode and s.cStockCode=l.cStockCode where cPA01=@p0 and cPA03=@p1 group by l.cGoodsCode, l.cStockCode, s.iNum" &
                " having coalesce(s.iNum,0)+sum(l.iQty)*@p2<0) g", OrderSort, OrderCode, If(Bool, 1, -1)))
        End Function
        Public Function Update(ByVal mdl As INVPAInfo, ByRef ReErr As String) As ExecResult Implements IINVPA.Update
            Return T.Update(mdl, ReErr)
        End Function
        Public Function UpdateStockOnHandTable(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean Implements IINVPA.UpdateStockOnHandTable
            ' Hands Sort, Code and bCheckBool to T.Post and returns its Boolean. RePpperLimitBool,
            ' called with the same flag, lists the goods that this posting would take below zero.
            Return T.Post(Sort, Code, bCheckBool, ReErr)
        End Function
        ''' <summary>
        ''' The lines of the documents the keys name; bp does not narrow them.
        ''' </summary>
        Public Function getINVPAInfoCollection(ByVal bp As String, ByVal cPA01 As String, ByVal cPA03 As String) As INVPAInfoCollection Implements IINVPA.getINVPAInfoCollection
            Return T.Load(Of INVPAInfo, INVPAInfoCollection)(cPA01, cPA03)
        End Function
        ''' <summary>
        ''' The lines that Filter leaves, of the sort OrderType names (of every sort for "").
        ''' </summary>
        Public Function getInfo(ByVal Filter As String, ByVal OrderType As String) As INVPAInfoCollection Implements IINVPA.getInfo
            ' The sort condition is put ahead of Filter, so Filter must be empty or more
            ' conditions that follow it, such as " and ...". OrderType is bound as @p0: Nothing
            ' becomes "", which makes @p0='' true and lets every sort through, while a non-empty
            ' value keeps only the lines whose cPA01 equals it.
            Return T.Find(Of INVPAInfo, INVPAInfoCollection)(" and (@p0='' or cPA01=@p0) " & Filter, If(OrderType, ""))
        End Function
        Public Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String Implements IINVPA.getNewOrderCode
            ' Every sort, "AJ" included, is numbered by T in INVPA; there is no routing to INVAJ
            ' as in INVCS.
            Return T.NewCode(Sort, D)
        End Function
        Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String Implements IINVPA.getNewOrderCode_byOrderSort
            ' The arguments are reordered as in INVCS: Pstr is the sort and OrderCodeList goes to
            ' T.NewCode third.
            Return T.NewCode(Pstr, datevalue, OrderCodeList)
        End Function
        Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet Implements IINVPA.getReportDSet
            Return T.ReportDSet(OrderSort, OrderCode)
        End Function
        Public Function getReportDtab(ByVal Filter As String) As DataTable Implements IINVPA.getReportDtab
            Return T.ReportDtab(Filter)
        End Function
    End Class
End Namespace
