Imports DbHelperSQL
Imports Model.INV.BaseSetting
Namespace INV.BaseSetting
    Public Interface IINVMA
        Function Delete(ByVal cMA06 As String, ByRef ReErr As String) As ExecResult
        Function Exist(ByVal strMA06 As String) As Boolean
        Function GetBzJs(ByVal GoodsCode As String, ByVal Unit As String, ByVal BZUnit As String) As Decimal
        Function Insert(ByVal mdl As INVMAInfo, ByRef ReErr As String) As ExecResult
        Function InsertInData(ByVal InsertSQL As Text.StringBuilder) As Integer
        Function ReBatchGoodsBool(ByVal cVenderCode As String) As Boolean
        Function ReBatchGoodsPayBool(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean
        Function ReBatchGoodsPayBool(ByVal cVenderCode As String, ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
        Function ReCheckExcessPayNum(ByVal OrderSort As String, ByVal OrderCode As String, ByVal SALBool As String, ByRef ReErr As String) As Boolean
        Function ReControlBool(ByVal GoodsCode As String, ByVal Bool As Boolean) As Boolean
        Function ReCreditPriceDtab(ByVal BuyerCode As String, ByVal Bool As Boolean) As DataTable
        Function ReExcessGetNum(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean
        Function ReExcessPayNum(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean
        Function ReInControlBool(ByVal GoodsCode As String, ByVal Bool As Boolean) As Boolean
        Function ReSinleDataBool(ByVal Value As String, ByVal TableName As String) As Boolean
        Function ReStockNum(ByVal GoodsCode As String, ByVal StockCode As String) As Decimal
        Function ReadPic(ByVal strMA06 As String) As DataTable
        Function ReiUnitPrice(ByVal GoodsCode As String, ByVal BuyerCode As String, ByVal iTax As Decimal) As Decimal
        Function ReiUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As Decimal
        Function Update(ByVal mdl As INVMAInfo) As ExecResult
        Function UpdateMaState(ByVal str01 As String, ByVal str02 As String, ByRef ReErr As String) As ExecResult
        Sub WritePic(ByVal strMA06 As String, ByVal ImgByte As Byte())
        Sub WritePic(ByVal strMA06 As String, ByVal fs1 As IO.FileStream)
        Function getAllINVMAInfoCollection() As INVMAInfoCollection
        Function getColData(ByVal TableName As String, ByVal ColName As String) As DataRow
        Function getColDtab(ByVal TableName As String) As DataTable
        Function getColDtabSingle(ByVal TableName As String, ByVal ColName As String) As DataTable
        Function getCriterionSalUnitPriceDtab(ByVal GoodsCode As String, ByVal BuyerCode As String, ByVal dOrderDate As String, ByVal cTaxType As String, ByVal iTax As Decimal, ByVal Type As String) As DataTable
        Function getINVMADataCollection(ByVal Filter As String) As INVMAInfoCollection
        Function getINVMAInfoCollection(ByVal cMA06 As String) As INVMAInfoCollection
        Function getInventoryListReportDtab(ByVal Filter As String, ByVal EndDate As DateTime, ByVal PrintDetails As Boolean, ByVal PrintPrice As Boolean, ByVal PrintNumYC As Boolean, ByVal PrintPriceYC As Boolean, ByVal PrintType As String) As DataTable
        Function getReportDtab(ByVal Filter As String) As DataTable
        Function getReportDtab1(ByVal Filter As String) As DataTable
        Function getSafetyStockwReportDtab(ByVal Filter As String) As DataTable
    End Interface

    ''' <summary>
    ''' The item master INVMA (keyed by cMA06), with the item rules the documents rest on.
    ''' Stock is read from INV_Stock, summed over all stocks unless a stock is named.
    ''' </summary>
    Public Class INVMA
        Implements IINVMA
        Public Shared Function Create() As INVMA
            Return New INVMA
        End Function

#Region "存货档案"
        ''' <summary>The item cMA06, or every item for "".</summary>
        Public Function getINVMAInfoCollection(ByVal cMA06 As String) As INVMAInfoCollection Implements IINVMA.getINVMAInfoCollection
            Return Load(Of INVMAInfo, INVMAInfoCollection)("select * from INVMA where @p0='' or cMA06=@p0 order by cMA06", If(cMA06, ""))
        End Function
        Public Function getINVMADataCollection(ByVal Filter As String) As INVMAInfoCollection Implements IINVMA.getINVMADataCollection
            Return Load(Of INVMAInfo, INVMAInfoCollection)("select * from INVMA where true" & Cond(Filter) & " order by cMA06")
        End Function
        Public Function getAllINVMAInfoCollection() As INVMAInfoCollection Implements IINVMA.getAllINVMAInfoCollection
            Return getINVMADataCollection("")
        End Function

        ''' <summary>Deletes the item with its units.</summary>
        Public Function Delete(ByVal cMA06 As String, ByRef ReErr As String) As ExecResult Implements IINVMA.Delete
            Return Result(Run(ReErr, Missing(cMA06), New DbOperation("delete from INVMA where cMA06=@p0", cMA06)))
        End Function
        Public Function Insert(ByVal mdl As INVMAInfo, ByRef ReErr As String) As ExecResult Implements IINVMA.Insert
            Return Result(Run(ReErr, "", DbHelper.InsertOperation("INVMA", mdl)))
        End Function
        Public Function Update(ByVal mdl As INVMAInfo) As ExecResult Implements IINVMA.Update
            Return Result(Run("", "", DbHelper.UpdateOperation("INVMA", mdl, "cMA06")))
        End Function
        Public Function Exist(ByVal strMA06 As String) As Boolean Implements IINVMA.Exist
            Return CBool(DbHelper.ExecuteScalar("select exists(select 1 from INVMA where cMA06=@p0)", strMA06))
        End Function
        ''' <summary>修改管理状态: str01 is the goods code, str02 its new state (an INVST cdpid).</summary>
        Public Function UpdateMaState(ByVal str01 As String, ByVal str02 As String, ByRef ReErr As String) As ExecResult Implements IINVMA.UpdateMaState
            Return Result(Run(ReErr, Missing(str01), New DbOperation("update INVMA set cdpid=@p1 where cMA06=@p0", str01, str02)))
        End Function

        ''' <summary>The items with the name of their state.</summary>
        Public Function getReportDtab(ByVal Filter As String) As DataTable Implements IINVMA.getReportDtab
            Return DbHelper.Query("select m.*, t.cdpName from INVMA m left join INVST t on t.cdpid=m.cdpid where true" & Cond(Filter) & " order by m.cMA06")
        End Function
        ''' <summary>The items with their units, one row a unit (cSUnit, iRate).</summary>
        Public Function getReportDtab1(ByVal Filter As String) As DataTable Implements IINVMA.getReportDtab1
            Return DbHelper.Query("select m.cMA06, m.cGoodsName, m.cUnit, u.cUnit cSUnit, u.iRate from INVMA m join INVSU u on u.cGoodsCode=m.cMA06 where true" &
                                  Cond(Filter) & " order by m.cMA06, u.iRate")
        End Function

        ''' <summary>包装件数: how many Unit one BZUnit of the item holds; 0 when the item lacks either unit.</summary>
        Public Function GetBzJs(ByVal GoodsCode As String, ByVal Unit As String, ByVal BZUnit As String) As Decimal Implements IINVMA.GetBzJs
            Return Num("select INVSU_Rate(@p0,@p2)/nullif(INVSU_Rate(@p0,@p1),0)", GoodsCode, Unit, BZUnit)
        End Function

        ''' <summary>Whether any batch-managed item has cVenderCode as its main supplier.</summary>
        Public Function ReBatchGoodsBool(ByVal cVenderCode As String) As Boolean Implements IINVMA.ReBatchGoodsBool
            Return Bool("select exists(select 1 from INVMA where bBatch and cVenderCode=@p0)", cVenderCode)
        End Function
        ''' <summary>
        ''' A batch-managed item may never be issued beyond its stock, whatever bExcessPay says; other
        ''' goods pass. The document is not read.
        ''' </summary>
        Public Function ReBatchGoodsPayBool(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean Implements IINVMA.ReBatchGoodsPayBool
            Return Bool("select coalesce((select not bBatch or @p1<=INV_StockNum(@p0,'') from INVMA where cMA06=@p0), true)", GoodsCode, Num)
        End Function
        ''' <summary>The lines of the document for batch-managed goods of the supplier must not pass their stock.</summary>
        Public Function ReBatchGoodsPayBool(ByVal cVenderCode As String, ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean Implements IINVMA.ReBatchGoodsPayBool
            Return Shortage(OrderSort, OrderCode, "m.bBatch and m.cVenderCode=@p2", "''", cVenderCode, ReErr)
        End Function

        ''' <summary>是否受控: the item's bControl; Bool for a goods code not in the master.</summary>
        Public Function ReControlBool(ByVal GoodsCode As String, ByVal Bool As Boolean) As Boolean Implements IINVMA.ReControlBool
            Return Me.Bool("select coalesce((select bControl from INVMA where cMA06=@p0), @p1)", GoodsCode, Bool)
        End Function
        ''' <summary>是否委外受控: the item's bInControl; Bool for a goods code not in the master.</summary>
        Public Function ReInControlBool(ByVal GoodsCode As String, ByVal Bool As Boolean) As Boolean Implements IINVMA.ReInControlBool
            Return Me.Bool("select coalesce((select bInControl from INVMA where cMA06=@p0), @p1)", GoodsCode, Bool)
        End Function

        ''' <summary>
        ''' 存货超供: True when Num may be issued: it is within the item's stock over all stocks, or the
        ''' item allows over-issue (bExcessPay). The document is not read.
        ''' </summary>
        Public Function ReExcessPayNum(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean Implements IINVMA.ReExcessPayNum
            Return Bool("select coalesce((select bExcessPay from INVMA where cMA06=@p0), false) or @p1<=INV_StockNum(@p0,'')", GoodsCode, Num)
        End Function
        ''' <summary>True when Num may be received: the stock after it stays within iMaxNum (0 sets no limit).</summary>
        Public Function ReExcessGetNum(ByVal GoodsCode As String, ByVal Num As Decimal, ByVal OrderSort As String, ByVal OrderCode As String) As Boolean Implements IINVMA.ReExcessGetNum
            Return Bool("select coalesce((select iMaxNum=0 or INV_StockNum(@p0,'')+@p1<=iMaxNum from INVMA where cMA06=@p0), true)", GoodsCode, Num)
        End Function
        ''' <summary>
        ''' The document's lines (INVMA_OrderLine), summed by goods and stock, must not pass the stock
        ''' unless the item allows over-issue. SALBool "1" or "True" marks a sales document, checked
        ''' against the stock over all stocks.
        ''' </summary>
        Public Function ReCheckExcessPayNum(ByVal OrderSort As String, ByVal OrderCode As String, ByVal SALBool As String, ByRef ReErr As String) As Boolean Implements IINVMA.ReCheckExcessPayNum
            Dim Sal As Boolean = SALBool = "1" OrElse String.Equals(SALBool, "True", StringComparison.OrdinalIgnoreCase)
            Return Shortage(OrderSort, OrderCode, "not m.bExcessPay", If(Sal, "''", "l.cStockCode"), "", ReErr)
        End Function

        Private Function Shortage(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Where As String, ByVal Stock As String, ByVal Value As String, ByRef ReErr As String) As Boolean
            Dim Goods = DbHelper.Query("select l.cGoodsCode from INVMA_OrderLine l join INVMA m on m.cMA06=l.cGoodsCode where l.OrderSort=@p0 and l.OrderCode=@p1 and " & Where &
                                       " group by l.cGoodsCode" & If(Stock = "''", "", ", " & Stock) & " having sum(l.iNum)>INV_StockNum(l.cGoodsCode, " & Stock & ")", OrderSort, OrderCode, Value).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
            If Goods.Length > 0 Then ReErr = "以下货品库存不足：" & String.Join(",", Goods)
            Return Goods.Length = 0
        End Function
#End Region

#Region "单价"
        ''' <summary>The customer's sale price at tax rate iTax in effect today; 0 when none.</summary>
        Public Function ReiUnitPrice(ByVal GoodsCode As String, ByVal BuyerCode As String, ByVal iTax As Decimal) As Decimal Implements IINVMA.ReiUnitPrice
            Return Num("select iUnitPrice from INVMA_Price where cGoodsCode=@p0 and cCode=@p1 and bSale and iTax=@p2 and dStart<=current_date order by dStart desc limit 1", GoodsCode, BuyerCode, iTax)
        End Function
        ''' <summary>The supplier's purchase price in effect today; 0 when none.</summary>
        Public Function ReiUnitPrice(ByVal GoodsCode As String, ByVal VenderCode As String) As Decimal Implements IINVMA.ReiUnitPrice
            Return Num("select iUnitPrice from INVMA_Price where cGoodsCode=@p0 and cCode=@p1 and not bSale and dStart<=current_date order by dStart desc limit 1", GoodsCode, VenderCode)
        End Function
        ''' <summary>
        ''' The customer's sale prices of the item in effect on dOrderDate ("" for today) with the tax
        ''' type and rate given, newest first; Type is the price kind cPriceType, "" for any.
        ''' </summary>
        Public Function getCriterionSalUnitPriceDtab(ByVal GoodsCode As String, ByVal BuyerCode As String, ByVal dOrderDate As String, ByVal cTaxType As String, ByVal iTax As Decimal, ByVal Type As String) As DataTable Implements IINVMA.getCriterionSalUnitPriceDtab
            Return DbHelper.Query("select * from INVMA_Price where cGoodsCode=@p0 and cCode=@p1 and bSale and dStart<=coalesce(nullif(@p2,'')::date,current_date)" &
                                  " and cTaxType=@p3 and iTax=@p4 and (@p5='' or cPriceType=@p5) order by dStart desc", GoodsCode, BuyerCode, If(dOrderDate, ""), cTaxType, iTax, If(Type, ""))
        End Function
        ''' <summary>The customer's sale prices: only those in effect today when Bool, else all.</summary>
        Public Function ReCreditPriceDtab(ByVal BuyerCode As String, ByVal Bool As Boolean) As DataTable Implements IINVMA.ReCreditPriceDtab
            Return DbHelper.Query("select * from INVMA_Price where cCode=@p0 and bSale and (not @p1 or dStart<=current_date) order by cGoodsCode, dStart desc", BuyerCode, Bool)
        End Function
#End Region

#Region "图片"
        Public Function ReadPic(ByVal strMA06 As String) As DataTable Implements IINVMA.ReadPic
            Return DbHelper.Query("select cMA06, imgPic from INVMA where cMA06=@p0", strMA06)
        End Function
        Public Sub WritePic(ByVal strMA06 As String, ByVal ImgByte As Byte()) Implements IINVMA.WritePic
            DbHelper.Execute("update INVMA set imgPic=@p1 where cMA06=@p0", strMA06, ImgByte)
        End Sub
        ''' <summary>Writes the stream from its position to its end.</summary>
        Public Sub WritePic(ByVal strMA06 As String, ByVal fs1 As IO.FileStream) Implements IINVMA.WritePic
            Using Ms As New IO.MemoryStream
                fs1.CopyTo(Ms)
                WritePic(strMA06, Ms.ToArray())
            End Using
        End Sub
#End Region

#Region "库存与报表"
        ''' <summary>The item's stock in StockCode, or over all stocks for "".</summary>
        Public Function ReStockNum(ByVal GoodsCode As String, ByVal StockCode As String) As Decimal Implements IINVMA.ReStockNum
            Return Num("select INV_StockNum(@p0,@p1)", GoodsCode, If(StockCode, ""))
        End Function

        ''' <summary>
        ''' 库存清单 of the stock on hand, dated EndDate (INV_Stock keeps only the present stock).
        ''' PrintDetails: a row for each item and stock, else one for each item; PrintPrice: with iPrice
        ''' and iMoney; PrintNumYC: only abnormal (negative) quantities; PrintPriceYC: only items
        ''' without a price (0 or less); PrintType "1" sorts by goods name, else by goods code.
        ''' </summary>
        Public Function getInventoryListReportDtab(ByVal Filter As String, ByVal EndDate As DateTime, ByVal PrintDetails As Boolean, ByVal PrintPrice As Boolean, ByVal PrintNumYC As Boolean, ByVal PrintPriceYC As Boolean, ByVal PrintType As String) As DataTable Implements IINVMA.getInventoryListReportDtab
            Dim ByStock As String = If(PrintDetails, ", s.cStockCode", "")
            Return DbHelper.Query("select m.cMA06, m.cGoodsName, m.cUnit" & ByStock & ", sum(s.iNum) iNum" & If(PrintPrice, ", m.iPrice, sum(s.iNum)*m.iPrice iMoney", "") &
                                  ", @p0::date dEndDate from INVMA m join INV_Stock s on s.cGoodsCode=m.cMA06 where true" & Cond(Filter) & If(PrintPriceYC, " and m.iPrice<=0", "") &
                                  " group by m.cMA06" & ByStock & If(PrintNumYC, " having sum(s.iNum)<0", "") & " order by " & If(PrintType = "1", "m.cGoodsName, ", "") & "m.cMA06" & ByStock, EndDate)
        End Function

        ''' <summary>安全库存警告: the items whose stock is below their safety stock iSafeNum, short by iShort.</summary>
        Public Function getSafetyStockwReportDtab(ByVal Filter As String) As DataTable Implements IINVMA.getSafetyStockwReportDtab
            Return DbHelper.Query("select *, iSafeNum-iNum iShort from (select m.cMA06, m.cGoodsName, m.cUnit, m.iSafeNum, INV_StockNum(m.cMA06,'') iNum from INVMA m where true" &
                                  Cond(Filter) & ") t where iNum<iSafeNum order by cMA06")
        End Function
#End Region

#Region "自定义数据"
        ''' <summary>The columns of the table: ColName, ColType, ColLength.</summary>
        Public Function getColDtab(ByVal TableName As String) As DataTable Implements IINVMA.getColDtab
            Return DbHelper.Query("select column_name::text ColName, data_type::text ColType, character_maximum_length ColLength from information_schema.columns" &
                                  " where table_schema='public' and table_name=lower(@p0) order by ordinal_position", TableName)
        End Function
        ''' <summary>The distinct values of one column of the table.</summary>
        Public Function getColDtabSingle(ByVal TableName As String, ByVal ColName As String) As DataTable Implements IINVMA.getColDtabSingle
            Return DbHelper.Query("select distinct " & ColName & " from " & TableName & " order by 1")
        End Function
        ''' <summary>The row of getColDtab for one column, or Nothing.</summary>
        Public Function getColData(ByVal TableName As String, ByVal ColName As String) As DataRow Implements IINVMA.getColData
            Dim Dtab As DataTable = getColDtab(TableName)
            Return Dtab.Rows.Cast(Of DataRow).FirstOrDefault(Function(r) String.Equals(CStr(r("ColName")), ColName, StringComparison.OrdinalIgnoreCase))
        End Function
        ''' <summary>Whether Value is already in the table's first column (its code).</summary>
        Public Function ReSinleDataBool(ByVal Value As String, ByVal TableName As String) As Boolean Implements IINVMA.ReSinleDataBool
            Return Bool("select exists(select 1 from " & TableName & " where " & CStr(getColDtab(TableName).Rows(0)("ColName")) & "::text=@p0)", Value)
        End Function
        Public Function InsertInData(ByVal InsertSQL As Text.StringBuilder) As Integer Implements IINVMA.InsertInData
            Return DbHelper.Execute(InsertSQL.ToString())
        End Function
#End Region

        Private Shared Function Missing(ByVal cMA06 As String) As String
            Return "存货 " & cMA06 & " 不存在！"
        End Function
        Private Function Num(ByVal Sql As String, ByVal ParamArray Values As Object()) As Decimal
            Return CDec(If(DbHelper.ExecuteScalar(Sql, Values), 0D))
        End Function
        Private Function Bool(ByVal Sql As String, ByVal ParamArray Values As Object()) As Boolean
            Return CBool(DbHelper.ExecuteScalar(Sql, Values))
        End Function
    End Class
End Namespace
