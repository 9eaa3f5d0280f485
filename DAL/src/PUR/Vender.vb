Imports DbHelperSQL
Imports Model.PUR.Vender
Namespace PUR.Vender
    ''' <summary>
    ''' The supplier data calls that Vender implements; Vender.Create gives a new instance each
    ''' time, and no instance holds state between calls.
    ''' </summary>
    Public Interface IVender
        Function GetPurUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As DataTable
        Function GetUnitPriceXh() As DataTable
        Function GetVenderTax(ByVal VenderCode As String) As Decimal
        Function GetVenderTaxType(ByVal VenderCode As String) As String
        Function GetiUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As Decimal
        Function UpdateCheckStatus(ByVal VenderCode As String, ByVal CStatus As CheckStatus, ByRef ReErr As String) As Boolean
        Function VenderLevel(ByVal DeliveryArea As String, ByVal QualityArea As String, ByVal Filter As String) As Boolean
        Function delete(ByVal cVenderCode As String, ByRef ReErr As String) As Boolean
        Function deleting(ByVal cVenderCode As String) As Boolean
        Function getReportDtab(ByVal Filter As String) As DataTable
        Function getVenderInfoCollection(ByVal Filter As String) As ObjectCollection(Of VenderInfo)
        Function getVenderInfoCollection_Checked(ByVal Filter As String) As ObjectCollection(Of VenderInfo)
        Function getVenderInfoDataTable(ByVal Filter As String) As DataTable
        Function getVenderInfoDataTable_byVenderCode(ByVal VenderCode As String) As DataTable
        Function getVenderInfo_byVenderCode(ByVal VenderCode As String) As VenderInfo
        Function insert(ByVal vi As VenderInfo, ByRef ReErr As String) As Boolean
        Function update(ByVal vi As VenderInfo) As Boolean
    End Interface
    ''' <summary>
    ''' Suppliers in PUR_Vender; their prices are the items' prices not for sale (INVMA_Price), cCode
    ''' naming the supplier. A Filter is an SQL condition without a leading "and"; an empty one
    ''' selects all.
    ''' </summary>
    Public Class Vender
        Implements IVender
        ''' <summary>
        ''' Ends in "where " so every query built on it must append a condition; Cond supplies
        ''' "true" when the caller has no filter.
        ''' </summary>
        Private Const SelectSql As String = "select * from PUR_Vender where "
        ''' <summary>
        ''' Goes after "from", so its leading space is needed, and it ends in "and " so the caller's
        ''' conditions follow directly; every price query thus skips rows whose bSale is true.
        ''' </summary>
        Private Const PriceSql As String = " INVMA_Price where not bSale and "
        Public Shared Function Create() As Vender
            Return New Vender
        End Function

        ''' <summary>
        ''' "" gives "true", so the query reads "where true"; "a=1 or b=2" gives "(a=1 or b=2)", and
        ''' the parentheses keep the "or" from escaping the "and" that joins it. The filter goes in
        ''' as SQL text, not as a parameter.
        ''' </summary>
        Private Shared Function Cond(ByVal Filter As String) As String
            Return If(String.IsNullOrEmpty(Filter), "true", "(" & Filter & ")")
        End Function

        ''' <summary>
        ''' Runs one command; a command that touches no row, or fails, gives False with its reason.
        ''' </summary>
        Private Shared Function Run(ByVal Sql As String, ByVal VenderCode As String, ByRef ReErr As String, ByVal ParamArray Values As Object()) As Boolean
            ' Exceptions are turned into ReErr rather than thrown, so callers only check the
            ' Boolean; the message names VenderCode, which is used only in that text.
            Try
                ' The values are passed in order as @p0, @p1 and so on, so their order must match
                ' the markers in Sql.
                If DbHelper.Execute(Sql, Values) > 0 Then Return True
                ReErr = "供应商 " & VenderCode & " 不存在！"
            Catch ex As Exception
                ReErr = ex.Message
            End Try
            Return False
        End Function

#Region "供应商"
        ''' <summary>
        ''' LoadFirst gives Nothing when no row matches, so callers must test for Nothing.
        ''' </summary>
        Public Function getVenderInfo_byVenderCode(ByVal VenderCode As String) As VenderInfo Implements IVender.getVenderInfo_byVenderCode
            Return ModelLoader.LoadFirst(Of VenderInfo)(getVenderInfoDataTable_byVenderCode(VenderCode))
        End Function
        Public Function getVenderInfoDataTable_byVenderCode(ByVal VenderCode As String) As DataTable Implements IVender.getVenderInfoDataTable_byVenderCode
            Return DbHelper.Query(SelectSql & "cVenderCode=@p0", VenderCode)
        End Function
        Public Function getVenderInfoDataTable(ByVal Filter As String) As DataTable Implements IVender.getVenderInfoDataTable
            Return DbHelper.Query(SelectSql & Cond(Filter) & " order by cVenderCode")
        End Function
        Public Function getVenderInfoCollection(ByVal Filter As String) As ObjectCollection(Of VenderInfo) Implements IVender.getVenderInfoCollection
            Return ModelLoader.LoadCollection(Of VenderInfo)(getVenderInfoDataTable(Filter))
        End Function
        ''' <summary>
        ''' The suppliers whose check status is 已核准.
        ''' </summary>
        Public Function getVenderInfoCollection_Checked(ByVal Filter As String) As ObjectCollection(Of VenderInfo) Implements IVender.getVenderInfoCollection_Checked
            ' The check condition comes first and the caller's filter goes through Cond, so an
            ' empty filter still selects every checked supplier; getVenderInfoCollection then
            ' wraps the whole condition in parentheses again.
            Return getVenderInfoCollection("iCheckStatus=" & CInt(CheckStatus.已核准) & " and " & Cond(Filter))
        End Function
        Public Function getReportDtab(ByVal Filter As String) As DataTable Implements IVender.getReportDtab
            ' The case adds a name column beside all the columns; status values other than 1, 2
            ' and 3 get an empty name.
            Return DbHelper.Query("select *, case iCheckStatus when 1 then '已核准' when 2 then '尚待核准' when 3 then '不准交易' else '' end as cCheckStatusName from PUR_Vender where " &
                                  Cond(Filter) & " order by cVenderCode")
        End Function

        Public Function insert(ByVal vi As VenderInfo, ByRef ReErr As String) As Boolean Implements IVender.insert
            ' A refused row, such as one whose code is already in the table, raises an exception,
            ' and Run returns its message in ReErr.
            Dim Op As DbOperation = DbHelper.InsertOperation("PUR_Vender", vi)
            Return Run(Op.Sql, vi.cVenderCode, ReErr, Op.Values)
        End Function
        Public Function update(ByVal vi As VenderInfo) As Boolean Implements IVender.update
            ' The row is matched on cVenderCode, and False means no row has that code; unlike the
            ' other writes, this does not go through Run, so exceptions reach the caller.
            Dim Op As DbOperation = DbHelper.UpdateOperation("PUR_Vender", vi, "cVenderCode")
            Return DbHelper.Execute(Op.Sql, Op.Values) > 0
        End Function
        Public Function delete(ByVal cVenderCode As String, ByRef ReErr As String) As Boolean Implements IVender.delete
            Return Run("delete from PUR_Vender where cVenderCode=@p0", cVenderCode, ReErr, cVenderCode)
        End Function
        Public Function deleting(ByVal cVenderCode As String) As Boolean Implements IVender.deleting
            ' The literal passed as ReErr receives the message and drops it, so this gives only
            ' True or False.
            Return delete(cVenderCode, "")
        End Function
        Public Function UpdateCheckStatus(ByVal VenderCode As String, ByVal CStatus As CheckStatus, ByRef ReErr As String) As Boolean Implements IVender.UpdateCheckStatus
            ' The status is stored as a Short in @p0; the code goes both to @p1 and to Run for the
            ' message.
            Return Run("update PUR_Vender set iCheckStatus=@p0 where cVenderCode=@p1", VenderCode, ReErr, CShort(CStatus), VenderCode)
        End Function

        ''' <summary>
        ''' Each area lists the lowest scores of the levels A, B, C, ... from the best, split by
        ''' commas ("90,80,60"); a score under them all takes the next letter. A supplier's level is
        ''' the worse of its delivery and quality levels. True when a supplier was rated.
        ''' </summary>
        Public Function VenderLevel(ByVal DeliveryArea As String, ByVal QualityArea As String, ByVal Filter As String) As Boolean Implements IVender.VenderLevel
            ' Each level index counts the bounds above the score. With DeliveryArea "90,80,60", a
            ' delivery score of 85 is below only 90, giving 1; a quality score of 55 is below all
            ' three, giving 3; greatest picks 3, and chr(65+3) is "D". A score equal to a bound
            ' takes that bound's level, so 90 gives "A".
            Return DbHelper.Execute("update PUR_Vender set cLevel=chr(65+greatest(" &
                "(select count(*) from unnest(string_to_array(@p0,',')::numeric[]) b where iDeliveryScore<b)," &
                "(select count(*) from unnest(string_to_array(@p1,',')::numeric[]) b where iQualityScore<b))::int) where " & Cond(Filter),
                DeliveryArea, QualityArea) > 0
        End Function

        Public Function GetVenderTaxType(ByVal VenderCode As String) As String Implements IVender.GetVenderTaxType
            ' CStr turns a Nothing result into Nothing, so callers must allow for a Nothing tax
            ' type.
            Return CStr(DbHelper.ExecuteScalar("select cTaxType from PUR_Vender where cVenderCode=@p0", VenderCode))
        End Function
        Public Function GetVenderTax(ByVal VenderCode As String) As Decimal Implements IVender.GetVenderTax
            ' If(…, 0D) makes a Nothing result read as 0.
            Return CDec(If(DbHelper.ExecuteScalar("select iTax from PUR_Vender where cVenderCode=@p0", VenderCode), 0D))
        End Function
#End Region

#Region "单价表"
        ''' <summary>
        ''' The supplier's price of the goods in effect today, 0 when there is none.
        ''' </summary>
        Public Function GetiUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As Decimal Implements IVender.GetiUnitPrice
            ' Skips prices that start after today, then takes the one with the latest start. If
            ' prices started 60 and 10 days ago and another starts in 5 days, this gives the one
            ' from 10 days ago.
            Return CDec(If(DbHelper.ExecuteScalar("select iUnitPrice from" & PriceSql & "cGoodsCode=@p0 and cCode=@p1 and dStart<=current_date order by dStart desc limit 1", GoodsCode, VenderCode), 0D))
        End Function
        ''' <summary>
        ''' The supplier's prices of the goods, the latest first.
        ''' </summary>
        Public Function GetPurUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As DataTable Implements IVender.GetPurUnitPrice
            ' Unlike GetiUnitPrice, this also lists prices whose start is still ahead.
            Return DbHelper.Query("select * from" & PriceSql & "cGoodsCode=@p0 and cCode=@p1 order by dStart desc", GoodsCode, VenderCode)
        End Function
        ''' <summary>
        ''' The price in effect today of each supplier and goods.
        ''' </summary>
        Public Function GetUnitPriceXh() As DataTable Implements IVender.GetUnitPriceXh
            ' PostgreSQL's distinct on keeps the first row of each supplier and goods in the order
            ' by, so the order by must start with the same two columns; dStart desc puts the
            ' latest started price first.
            Return DbHelper.Query("select distinct on (cCode, cGoodsCode) * from" & PriceSql & "dStart<=current_date order by cCode, cGoodsCode, dStart desc")
        End Function
#End Region
    End Class
End Namespace
