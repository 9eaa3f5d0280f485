Imports DbHelperSQL
Namespace INV
    ''' <summary>
    ''' The stock reports. They read the INV documents' lines (rows with goods) as movements: cKind,
    ''' cOrderSort, cOrderCode, dDate, cGoodsCode, cStockCode, iNum as written and iQty signed as it
    ''' moves stock (PA and AJ in, PL out, TF out of cStockCode and into cInStockCode, CS none), with
    ''' the item's price INVMA.iPrice and the amounts iMoney (of iNum) and iAmt (of iQty). PA and TF
    ''' lines carry no date. A balance at a date is INV_Stock less the movements after it. A Filter
    ''' is an SQL condition on the report's row columns, "" for all.
    ''' </summary>
    Public Class DReport
        ''' <summary>
        ''' Of each document table: kind, sort, code, date, stock and sign.
        ''' </summary>
        Private Shared ReadOnly Docs As String()() = {
            ({"PA", "cPA01", "cPA03", "null", "cStockCode", "1"}), ({"TF", "cTF01", "cTF03", "null", "cStockCode", "-1"}),
            ({"TF", "cTF01", "cTF03", "null", "cInStockCode", "1"}), ({"AJ", "cAJ01", "cAJ02", "dAJ06", "cStockCode", "1"}),
            ({"PL", "cPL01", "cPL03", "dPL06", "cStockCode", "-1"}), ({"CS", "cCS01", "cCS03", "dCS06", "cStockCode", "0"})}
        Private Shared ReadOnly StockKinds As String() = {"PA", "TF", "AJ", "PL"}
        Private Const Pair As String = "cGoodsCode, cStockCode"
        ''' <summary>
        ''' u: the stock rows (iCur, cKind '') and the movements; c: the items' prices.
        ''' </summary>
        Private Const Base As String = "), u as (select " & Pair & ", iNum as iCur, null::date as dDate, ''::text as cKind, ''::text as cOrderSort, ''::text as cOrderCode, " &
            "0::numeric as iQty, 0::numeric as iAmt, null::numeric as iPrice, 0::numeric as iMoney from INV_Stock union all select " & Pair &
            ", 0, dDate, cKind, cOrderSort, cOrderCode, iQty, iAmt, iPrice, iMoney from m), c as (select cMA06 as cGoodsCode, iPrice as iCost from INVMA)"
        ''' <summary>
        ''' l: the movement lines with iIn, iOut and the balance after each (iBalance), in order (iRow).
        ''' </summary>
        Private Const Lines As String = ", l as (select " & Pair & ", dDate, cKind, cOrderSort, cOrderCode, greatest(iQty,0) as iIn, greatest(-iQty,0) as iOut, iPrice, iMoney, " &
            "sum(iCur-iQty) over p + sum(iQty) over (p order by dDate nulls first, cKind, cOrderSort, cOrderCode rows unbounded preceding) as iBalance, " &
            "row_number() over (p order by dDate nulls first, cKind, cOrderSort, cOrderCode) as iRow from u window p as (partition by " & Pair & "))"

        Public Shared Function Create() As DReport
            Return New DReport
        End Function

        Private Shared Function Cond(ByVal Filter As String) As String
            Return If(String.IsNullOrEmpty(Filter), "true", "(" & Filter & ")")
        End Function

        Private Shared Function Moves(ByVal Kinds As IEnumerable(Of String)) As String
            Return "select t.*, coalesce(g.iPrice,0) as iPrice, t.iNum*coalesce(g.iPrice,0) as iMoney, t.iQty*coalesce(g.iPrice,0) as iAmt from (" &
                String.Join(" union all ", Docs.Where(Function(d) Kinds.Contains(d(0))).Select(Function(d) String.Format("select '{0}'::text as cKind, {1}::text as cOrderSort, " &
                "{2}::text as cOrderCode, {3}::date as dDate, cGoodsCode::text, {4}::text as cStockCode, iQty as iNum, {5}*iQty as iQty from INV{0} where cGoodsCode is not null", d))) &
                ") t left join INVMA g on g.cMA06=t.cGoodsCode"
        End Function

        Private Shared Function WithBase() As String
            Return "with m as (" & Moves(StockKinds) & Base
        End Function

        Private Shared Function Columns(ByVal Names As String, ByVal Show As Boolean) As String
            Return If(Show, ", " & Names, "")
        End Function

#Region "进销存"
        Private Function Detail(ByVal Kind As String, ByVal Filter As String) As DataTable
            Return DbHelper.Query("select * from (" & Moves({Kind}) & ") t where " & Cond(Filter) & " order by dDate, cOrderSort, cOrderCode, " & Pair)
        End Function
        Private Function Summary(ByVal Kind As String, ByVal Filter As String) As DataTable
            Return DbHelper.Query("select " & Pair & ", sum(iNum) as iNum, sum(iMoney) as iMoney from (" & Moves({Kind}) & ") t where " & Cond(Filter) & " group by " & Pair & " order by " & Pair)
        End Function
        Public Function getINVPADReportDtab(ByVal Filter As String) As DataTable
            Return Detail("PA", Filter)
        End Function
        Public Function getINVPASReportDtab(ByVal Filter As String) As DataTable
            Return Summary("PA", Filter)
        End Function
        Public Function getINVTFDReportDtab(ByVal Filter As String) As DataTable
            Return Detail("TF", Filter)
        End Function
        Public Function getINVCSDReportDtab(ByVal Filter As String) As DataTable
            Return Detail("CS", Filter)
        End Function
        Public Function getINVPLDReportDtab(ByVal Filter As String) As DataTable
            Return Detail("PL", Filter)
        End Function
        Public Function getINVAJDReportDtab(ByVal Filter As String) As DataTable
            Return Detail("AJ", Filter)
        End Function
        Public Function getINVAJSReportDtab(ByVal Filter As String) As DataTable
            Return Summary("AJ", Filter)
        End Function
#End Region

#Region "库存"
        Public Function getDWHstockDtab(ByVal Filter As String) As DataTable
            Return DbHelper.Query("select " & Pair & ", iNum from INV_Stock where " & Cond(Filter) & " order by " & Pair)
        End Function

        ''' <summary>
        ''' The stock at EndDate by age, taken from the latest receipts first; stock that no receipt
        ''' covers is the oldest. AreaStr lists the band limits ("30,60,90"): iNum1 holds ages up to
        ''' 30, ..., the last band those over 90; DateType 1 counts ages in months, else in days.
        ''' </summary>
        Public Function getStockAgingReportDtab(ByVal Filter As String, ByVal EndDate As Date, ByVal AreaStr As String, ByVal DateType As Integer, ByVal PrintPrice As Boolean) As DataTable
            Dim Age As String = If(DateType = 1, "(extract(year from age(@p0::date, dDate))*12 + extract(month from age(@p0::date, dDate)))::int", "(@p0::date - dDate)")
            Dim Bands As IEnumerable(Of Integer) = Enumerable.Range(1, AreaStr.Split(","c).Length + 1)
            Return DbHelper.Query(WithBase() & ", b as (select " & Pair & ", sum(iCur) - sum(case when dDate > @p0 then iQty else 0 end) as iNum from u where " & Cond(Filter) & " group by " & Pair & ")" &
                ", r as (select " & Pair & ", dDate, iQty, sum(iQty) over (partition by " & Pair & " order by dDate desc, cOrderCode desc) as iCum from m where iQty>0 and dDate<=@p0)" &
                ", a as (select " & Pair & ", dDate, greatest(least(r.iQty, b.iNum-r.iCum+r.iQty), 0) as q from b join r using (" & Pair & ") union all select " & Pair &
                ", null, b.iNum - coalesce((select sum(iQty) from r where r.cGoodsCode=b.cGoodsCode and r.cStockCode=b.cStockCode), 0) from b)" &
                ", g as (select a.*, q*coalesce(iCost,0) as v, 1 + (select count(*) from unnest(string_to_array(@p1, ',')::int[]) x where x < coalesce(" & Age & ", 2147483647)) as iBand from a left join c using (cGoodsCode) where q>0)" &
                " select " & Pair & ", sum(q) as iNum" & String.Concat(Bands.Select(Function(i) ", sum(case iBand when " & i & " then q else 0 end) as iNum" & i)) &
                Columns("sum(v) as iMoney" & String.Concat(Bands.Select(Function(i) ", sum(case iBand when " & i & " then v else 0 end) as iMoney" & i)), PrintPrice) &
                " from g group by " & Pair & " order by " & Pair, EndDate, AreaStr)
        End Function

        ''' <summary>
        ''' The movement lines with the balance after each; PrintJYBool adds a 结余 row for each goods
        ''' and stock, PrintCostBool the price and amount, PrintZeroBool the goods and stocks whose
        ''' last balance is 0.
        ''' </summary>
        Public Function getstocksubsidiaryReportDtab(ByVal Filter As String, ByVal PrintCostBool As Boolean, ByVal PrintZeroBool As Boolean, ByVal PrintJYBool As Boolean) As DataTable
            Return DbHelper.Query(WithBase() & Lines & ", f as (select * from l where cKind<>'' and " & Cond(Filter) & ")" &
                ", j as (select " & Pair & ", max(dDate), '结余'::text, '', '', sum(iIn), sum(iOut), null::numeric, sum(iMoney), (array_agg(iBalance order by iRow desc))[1] as iBalance, max(iRow)+1 from f group by " & Pair & ")" &
                " select " & Pair & ", dDate, cKind, cOrderSort, cOrderCode, iIn, iOut" & Columns("iPrice, iMoney", PrintCostBool) & ", iBalance from (select * from f" &
                If(PrintJYBool, " union all select * from j", "") & ") t where " & If(PrintZeroBool, "true", "(" & Pair & ") in (select " & Pair & " from j where iBalance<>0)") &
                " order by " & Pair & ", iRow")
        End Function

        ''' <summary>
        ''' The opening (iBeginNum), in, out and closing (iEndNum) quantities of StartDate to EndDate,
        ''' a row for each value of the column PrintType names (cGoodsCode when ""), with PrintDetails
        ''' one for each goods and stock; PrintZero keeps the rows that are all 0. SALBool would add the
        ''' sales issues, which no stock table here holds.
        ''' </summary>
        Public Function getINVtabDtab(ByVal Filter As String, ByVal PrintType As String, ByVal StartDate As String, ByVal EndDate As String, ByVal PrintDetails As Boolean,
                                      ByVal PrintPrice As Boolean, ByVal SALBool As Boolean, ByVal PrintZero As Boolean) As DataTable
            Dim Group As String = If(PrintDetails, Pair, If(PrintType = "", "cGoodsCode", PrintType))
            Const Counted As String = "dDate between @p0::date and @p1::date"
            Return DbHelper.Query(WithBase() & ", p as (select " & Pair & ", sum(iCur) - sum(case when dDate >= @p0::date then iQty else 0 end) as iBeginNum" &
                ", sum(case when iQty>0 and " & Counted & " then iQty else 0 end) as iInNum, sum(case when iQty<0 and " & Counted & " then -iQty else 0 end) as iOutNum" &
                ", sum(iCur) - sum(case when dDate > @p1::date then iQty else 0 end) as iEndNum, sum(case when iQty>0 and " & Counted & " then iAmt else 0 end) as iInMoney" &
                ", sum(case when iQty<0 and " & Counted & " then -iAmt else 0 end) as iOutMoney from u where " & Cond(Filter) & " group by " & Pair & ")" &
                " select " & Group & ", sum(iBeginNum) as iBeginNum, sum(iInNum) as iInNum, sum(iOutNum) as iOutNum, sum(iEndNum) as iEndNum" &
                Columns("sum(iBeginNum*coalesce(iCost,0)) as iBeginMoney, sum(iInMoney) as iInMoney, sum(iOutMoney) as iOutMoney, sum(iEndNum*coalesce(iCost,0)) as iEndMoney", PrintPrice) &
                " from p left join c using (cGoodsCode) group by " & Group & If(PrintZero, "", " having sum(abs(iBeginNum)+iInNum+iOutNum+abs(iEndNum))<>0") & " order by " & Group,
                StartDate, EndDate)
        End Function

        ''' <summary>
        ''' The goods and stocks without a movement of Type ("I" receipts, "O" issues, else any) in the
        ''' iMonth months up to dDate, with their balance at dDate and last such movement (dLastDate);
        ''' bZero keeps those whose balance is 0, bCost adds iCost and iMoney.
        ''' </summary>
        Public Function getStockPrimnessReportDtab(ByVal Filter As String, ByVal bZero As Boolean, ByVal bCost As Boolean, ByVal Type As String, ByVal iMonth As Integer, ByVal dDate As String) As DataTable
            Dim Moved As String = If(Type = "I", "iQty>0", If(Type = "O", "iQty<0", "iQty<>0"))
            Return DbHelper.Query(WithBase() & ", p as (select " & Pair & ", sum(iCur) - sum(case when dDate > @p0::date then iQty else 0 end) as iNum" &
                ", max(case when dDate <= @p0::date and " & Moved & " then dDate end) as dLastDate from u where " & Cond(Filter) & " group by " & Pair & ")" &
                " select " & Pair & ", iNum, dLastDate" & Columns("coalesce(iCost,0) as iCost, iNum*coalesce(iCost,0) as iMoney", bCost) &
                " from p left join c using (cGoodsCode) where coalesce(dLastDate, '-infinity') <= @p0::date - make_interval(months => @p1)" & If(bZero, "", " and iNum<>0") &
                " order by " & Pair, dDate, iMonth)
        End Function
#End Region

#Region "自定义报表"
        ''' <summary>
        ''' The movements' quantities by document kind (iPANum, ...) and in all (iNum), for each goods
        ''' or, with bDetails, each goods and stock; bCost adds the amounts (iPAMoney, ..., iMoney).
        ''' </summary>
        Public Function getStockStatAnalysisReportDtab(ByVal Filter As String, ByVal bDetails As Boolean, ByVal bCost As Boolean) As DataTable
            Dim Group As String = If(bDetails, Pair, "cGoodsCode")
            Dim Sums = Function(Col As String, Name As String) String.Concat(StockKinds.Select(Function(k) ", sum(case cKind when '" & k & "' then " & Col & " else 0 end) as i" & k & Name)) & ", sum(" & Col & ") as i" & Name
            Return DbHelper.Query("select " & Group & Sums("iQty", "Num") & If(bCost, Sums("iAmt", "Money"), "") & " from (" & Moves(StockKinds) & ") t where " & Cond(Filter) &
                " group by " & Group & " order by " & Group)
        End Function

        ''' <summary>
        ''' For each goods and stock an opening row (期初, the balance before StartDate), then its
        ''' movements from StartDate with the balance after each; PrintPrice adds the price and amount,
        ''' PrintNull the goods and stocks with no opening and no movement.
        ''' </summary>
        Public Function getStockMxReportDtab(ByVal Filter As String, ByVal StartDate As String, ByVal PrintPrice As Boolean, ByVal PrintNull As Boolean) As DataTable
            Return DbHelper.Query(WithBase() & Lines & ", f as (select * from l where cKind<>'' and dDate >= @p0::date and " & Cond(Filter) & ")" &
                ", o as (select " & Pair & ", max(coalesce(iCost,0)) as iCost, sum(iCur) - sum(case when dDate >= @p0::date then iQty else 0 end) as iBalance" &
                " from u left join c using (cGoodsCode) where " & Cond(Filter) & " group by " & Pair & ")" &
                " select " & Pair & ", dDate, cKind, cOrderSort, cOrderCode, iIn, iOut" & Columns("iPrice, iMoney", PrintPrice) & ", iBalance from (select * from f union all select " & Pair &
                ", null::date, '期初'::text, '', '', 0::numeric, 0::numeric, iCost, iBalance*iCost, iBalance, 0::bigint from o) t" &
                If(PrintNull, "", " where (" & Pair & ") in (select " & Pair & " from o where iBalance<>0 union select " & Pair & " from f)") & " order by " & Pair & ", iRow", StartDate)
        End Function
#End Region
    End Class
End Namespace
