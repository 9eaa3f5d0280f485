Imports DbHelperSQL
Imports Model.INV.BaseSetting

Public Class InvBaseTests
    ''' <summary>
    ''' Fresh instances for every test, since xUnit constructs the class once per test.
    ''' </summary>
    Private ReadOnly MA As BLL.INV.INVMA = BLL.INV.INVMA.Create()
    Private ReadOnly SU As BLL.INV.INVSU = BLL.INV.INVSU.Create()
    ''' <summary>
    ''' Receives error text from the calls that take it. NewItem and the test bodies share it, so
    ''' text from an earlier call stays until it is reset.
    ''' </summary>
    Private Err As String = ""

    Public Sub New()
        TestDb.Init()
    End Sub

    ''' <summary>An item with base unit 个, units 箱 (12) and 包 (3), packing unit 箱, and Stock in stock S1.</summary>
    Private Function NewItem(ByVal Code As String, Optional ByVal Setup As Action(Of INVMAInfo) = Nothing, Optional ByVal Stock As Decimal = 0) As INVMAInfo
        Dim Info As New INVMAInfo With {.cMA06 = Code, .cGoodsName = "品" & Code, .cUnit = "个", .cBzUnit = "箱"}
        ' Setup runs before the insert, so flags such as iMaxNum or bBatch are stored with the
        ' item.
        If Setup IsNot Nothing Then Setup(Info)
        Assert.Equal(ExecResult.Succeed, MA.Insert(Info, Err))
        ' Rates are relative to the base unit 个: one 箱 is 12 个 and one 包 is 3 个.
        Assert.True(SU.Insert({New INVSUInfo With {.cGoodsCode = Code, .cUnit = "箱", .iRate = 12}, New INVSUInfo With {.cGoodsCode = Code, .cUnit = "包", .iRate = 3}}, Err))
        ' INV_Stock columns are goods, stock, quantity in that order. No row is written when the
        ' stock is zero.
        If Stock <> 0 Then DbHelper.Execute("insert into INV_Stock values (@p0,'S1',@p1)", Code, Stock)
        Return Info
    End Function

    <Fact>
    Public Sub ItemsAreInsertedListedUpdatedAndDeleted()
        Dim Info As INVMAInfo = NewItem("IB-A1", Sub(i) i.iSafeNum = 5)
        ' Inserting an existing code is refused and fills Err.
        Assert.Equal(ExecResult.Fail, MA.Insert(Info, Err))
        Assert.NotEmpty(Err)
        Info.cGoodsName = "改名"
        Assert.Equal(ExecResult.Succeed, MA.Update(Info))
        Assert.Equal("改名", MA.getINVMAInfoCollection("IB-A1").Single().cGoodsName)
        ' getINVMADataCollection takes a bare condition with no leading "and".
        Assert.Equal(5D, MA.getINVMADataCollection("cGoodsName='改名'").Single().iSafeNum)
        Assert.Contains(MA.getAllINVMAInfoCollection(), Function(i) i.cMA06 = "IB-A1")
        Assert.True(MA.Exist("IB-A1"))
        Assert.Equal(ExecResult.Succeed, MA.Delete("IB-A1", Err))
        Assert.False(MA.Exist("IB-A1"))
        ' Deleting the item also removes its unit rows.
        Assert.Empty(SU.getInfo("IB-A1"))
        Assert.Equal(ExecResult.Fail, MA.Delete("IB-A1", Err))
        ' Updating a code that no longer exists reports Fail.
        Assert.Equal(ExecResult.Fail, MA.Update(Info))
    End Sub

    <Fact>
    Public Sub StatesAndSettingsAreKeptAndAnItemTakesAState()
        Dim ST As BLL.INV.INVST = BLL.INV.INVST.Create()
        Assert.Equal(ExecResult.Succeed, ST.Insert(New INVSTInfo With {.cdpid = "IB-S", .cdpName = "停用"}, Err))
        Assert.Equal(ExecResult.Succeed, ST.Update(New INVSTInfo With {.cdpid = "IB-S", .cdpName = "停售"}))
        Assert.Equal("停售", ST.getInfo("cdpid='IB-S'").Single().cdpName)
        NewItem("IB-B1")
        Assert.Equal(ExecResult.Succeed, MA.UpdateMaState("IB-B1", "IB-S", Err))
        ' The report joins the state name to the item, which the condition reaches through alias
        ' m.
        Assert.Equal("停售", MA.getReportDtab("m.cMA06='IB-B1'").Rows(0)("cdpName"))
        Assert.Equal(ExecResult.Fail, MA.UpdateMaState("IB-none", "IB-S", Err))
        ' A state that an item still uses cannot be deleted.
        Assert.Equal(ExecResult.Fail, ST.Delete("IB-S", Err))
        ' getReportDtab1 is expected to give two rows for the single item IB-B1.
        Assert.Equal(2, MA.getReportDtab1("m.cMA06='IB-B1'").Rows.Count)

        Dim SS As BLL.INV.INVSS = BLL.INV.INVSS.Create()
        Assert.Equal(ExecResult.Succeed, SS.Insert(New INVSSInfo With {.Code = "IB-1", .Name = "a"}, Err))
        Assert.Equal(ExecResult.Succeed, SS.Update(New INVSSInfo With {.Code = "IB-1", .Name = "b"}, Err))
        Assert.Equal("b", SS.getInfo("IB-1").Name)
        Assert.Single(SS.getInfos("Code like 'IB-%'"))
        Assert.Equal(ExecResult.Succeed, SS.Delete("IB-1", Err))
        ' getInfo returns Nothing once the code is gone.
        Assert.Null(SS.getInfo("IB-1"))
    End Sub

    <Fact>
    Public Sub PictureIsWrittenFromBytesAndFromAFile()
        NewItem("IB-P1")
        ' WritePic accepts a byte array here and a stream below. Each write replaces the stored
        ' picture, so the second read sees only 9, 8.
        MA.WritePic("IB-P1", New Byte() {1, 2, 3})
        Assert.Equal(New Byte() {1, 2, 3}, MA.ReadPic("IB-P1").Rows(0)("imgPic"))
        Dim Path As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(Path, New Byte() {9, 8})
        Using Fs As New IO.FileStream(Path, IO.FileMode.Open)
            MA.WritePic("IB-P1", Fs)
        End Using
        Assert.Equal(New Byte() {9, 8}, MA.ReadPic("IB-P1").Rows(0)("imgPic"))
    End Sub

    <Fact>
    Public Sub UnitsAreKeptAndTheBaseUnitChanges()
        NewItem("IB-U1")
        ' GetBzJs gives how many of the first unit make one of the second, from their rates: 箱 at
        ' 12 over 个 at 1 gives 12.
        Assert.Equal(12D, MA.GetBzJs("IB-U1", "个", "箱"))
        ' Between two non-base units the rates divide: 12 / 3 = 4 包 per 箱.
        Assert.Equal(4D, MA.GetBzJs("IB-U1", "包", "箱"))
        ' A unit the item lacks gives 0 rather than failing.
        Assert.Equal(0D, MA.GetBzJs("IB-U1", "个", "桶"))
        Assert.True(SU.Update(New INVSUInfo With {.cGoodsCode = "IB-U1", .cUnit = "箱", .iRate = 24}, Err))
        ' Making 包 the base divides every rate by its old rate 3 and rewrites the item's cUnit. 箱,
        ' just raised to 24, becomes 24 / 3 = 8, and 包 becomes 3 / 3 = 1.
        Assert.True(SU.UpdateUnit("IB-U1", "包"))
        Dim Units = SU.getInfo("IB-U1").ToDictionary(Function(u) u.cUnit, Function(u) u.iRate)
        Assert.Equal(8D, Units("箱"))
        Assert.Equal(1D, Units("包"))
        Assert.Equal("包", MA.getINVMAInfoCollection("IB-U1").Single().cUnit)
        ' A unit the item does not have cannot become the base unit.
        Assert.False(SU.UpdateUnit("IB-U1", "桶"))
        ' Delete takes a condition on the item's unit rows. After removing 个, two units are left.
        Assert.True(SU.Delete("IB-U1", "cUnit='个'", Err))
        Assert.Equal(2, SU.getInfo("IB-U1").Length)
    End Sub

    <Fact>
    Public Sub AUnitInUseIsNotDeleted()
        NewItem("IB-U2")
        Dim Info = SU.getInfo("IB-U2")
        ' Passing every unit fails, and the message names 箱, the packing unit set in NewItem.
        ' Passing only 包 succeeds.
        Assert.False(SU.ReUnitToOrderUseByDelBool("IB-U2", Info, Err))
        Assert.Equal("以下单位已使用，不能删除：箱", Err)
        Assert.True(SU.ReUnitToOrderUseByDelBool("IB-U2", Info.Where(Function(u) u.cUnit = "包").ToArray(), Err))
    End Sub

    <Fact>
    Public Sub IssuesBeyondStockAreRefusedAndReceiptsKeepTheLimit()
        ' IB-E1 has an upper limit of 20 and 10 in S1; IB-E2 allows excess issue and has 1 in
        ' stock.
        NewItem("IB-E1", Sub(i) i.iMaxNum = 20, 10)
        NewItem("IB-E2", Sub(i) i.bExcessPay = True, 1)
        Assert.Equal(10D, MA.ReStockNum("IB-E1", "S1"))
        ' An issue passes up to the stock on hand: 10 of 10 is allowed, 11 is not.
        Assert.True(MA.ReExcessPayNum("IB-E1", 10, "PB", "1"))
        Assert.False(MA.ReExcessPayNum("IB-E1", 11, "PB", "1"))
        ' With bExcessPay set, 5 may be issued against a stock of 1.
        Assert.True(MA.ReExcessPayNum("IB-E2", 5, "PB", "1"))
        ' A receipt must keep stock within iMaxNum: 10 + 10 = 20 passes, 10 + 11 = 21 does not.
        Assert.True(MA.ReExcessGetNum("IB-E1", 10, "PA", "1"))
        Assert.False(MA.ReExcessGetNum("IB-E1", 11, "PA", "1"))
    End Sub

    <Fact>
    Public Sub BatchAndControlledGoodsAreKnown()
        NewItem("IB-C1", Sub(i)
                             i.bControl = True
                             i.bBatch = True
                             i.bExcessPay = True
                             i.cVenderCode = "IB-V"
                         End Sub, 2)
        NewItem("IB-C2")
        Assert.True(MA.ReControlBool("IB-C1", False))
        Assert.False(MA.ReControlBool("IB-C2", True))
        Assert.False(MA.ReInControlBool("IB-C1", True))
        ' Looked up by vendor code: IB-V supplies a batch item.
        Assert.True(MA.ReBatchGoodsBool("IB-V"))
        ' Issuing 3 of batch item IB-C1 against 2 in stock fails even though bExcessPay is set,
        ' while the non-batch IB-C2 passes.
        Assert.False(MA.ReBatchGoodsPayBool("IB-C1", 3, "PB", "1"))
        Assert.True(MA.ReBatchGoodsPayBool("IB-C2", 3, "PB", "1"))
    End Sub

    <Fact>
    Public Sub DocumentLinesPassingTheStockOverAllStocksAreNamed()
        NewItem("IB-D1", Sub(i)
                             i.bBatch = True
                             i.cVenderCode = "IB-DV"
                         End Sub, 2)
        ' IB-D1 now holds 2 in S1 and 3 in S2, 5 in all.
        DbHelper.Execute("insert into INV_Stock values ('IB-D1','S2',3)")
        For Each Line In {("IB-DA", 4D), ("IB-DB", 6D)}
            Assert.Equal(CustomCommon.ExecResult.Succeed, BLL.INV.INVPA.Create().Insert(New Model.INV.Bill.INVPAInfo With {.cPA01 = "PA", .cPA03 = Line.Item1, .cGoodsCode = "IB-D1", .cStockCode = "S1", .iQty = Line.Item2}, Err))
        Next
        ' Lines are checked against stock over all stocks: 4 fits in 5 although S1 alone holds 2.
        Assert.True(MA.ReCheckExcessPayNum("PA", "IB-DA", "1", Err))
        Assert.True(MA.ReBatchGoodsPayBool("IB-DV", "PA", "IB-DA", Err))
        ' 6 exceeds 5, so the check fails and Err names the goods.
        Assert.False(MA.ReCheckExcessPayNum("PA", "IB-DB", "1", Err))
        Assert.Equal("以下货品库存不足：IB-D1", Err)
        ' Cleared so the next assertion shows that ReBatchGoodsPayBool writes the same message
        ' itself.
        Err = ""
        Assert.False(MA.ReBatchGoodsPayBool("IB-DV", "PA", "IB-DB", Err))
        Assert.Equal("以下货品库存不足：IB-D1", Err)
    End Sub

    <Fact>
    Public Sub APriceIsFoundForTheCustomerAndNoneForAnother()
        NewItem("IB-R1")
        ' Two sale prices for B1, starting yesterday and nine days ago, and one purchase price for
        ' V1 starting today.
        DbHelper.Execute("insert into INVMA_Price (cGoodsCode, cCode, bSale, cTaxType, iTax, iUnitPrice, dStart) values" &
                         " ('IB-R1','B1',true,'VAT',13,9.5,current_date-1), ('IB-R1','B1',true,'VAT',13,8,current_date-9), ('IB-R1','V1',false,'',0,6,current_date)")
        ' The price with the latest start on or before today is taken: 9.5 rather than 8.
        Assert.Equal(9.5D, MA.ReiUnitPrice("IB-R1", "B1", 13))
        ' A customer with no price gets 0.
        Assert.Equal(0D, MA.ReiUnitPrice("IB-R1", "B2", 13))
        Assert.Equal(6D, MA.ReiUnitPrice("IB-R1", "V1"))
        ' For a date five days back, only the price of 8 has started.
        Assert.Equal(8D, CDec(MA.getCriterionSalUnitPriceDtab("IB-R1", "B1", Today.AddDays(-5).ToString("yyyy-MM-dd"), "VAT", 13, "").Rows(0)("iUnitPrice")))
        Assert.Equal(2, MA.ReCreditPriceDtab("B1").Rows.Count)
    End Sub

    <Fact>
    Public Sub InventoryListAndSafetyStockReadTheStock()
        NewItem("IB-L1", Sub(i)
                             i.iPrice = 2
                             i.iSafeNum = 50
                         End Sub, 30)
        ' IB-L1 has 30 in S1 and -4 in S2.
        DbHelper.Execute("insert into INV_Stock values ('IB-L1','S2',-4)")
        Dim Dtab = MA.getInventoryListReportDtab("cMA06='IB-L1'", Today, False, True, False, False, "")
        ' Stocks are summed to 30 - 4 = 26, worth 52 at price 2.
        Assert.Equal(26D, CDec(Dtab.Rows(0)("iNum")))
        Assert.Equal(52D, CDec(Dtab.Rows(0)("iMoney")))
        ' With these flags, rows are per stock and only S2, the negative one, is returned.
        Dtab = MA.getInventoryListReportDtab("cMA06='IB-L1'", Today, True, False, True, False, "1")
        Assert.Equal("S2", Dtab.Rows.Cast(Of DataRow).Single()("cStockCode"))
        ' Shortfall against safety stock: 50 - 26 = 24.
        Assert.Equal(24D, CDec(MA.getSafetyStockwReportDtab("cMA06='IB-L1'").Rows(0)("iShort")))
    End Sub

    <Fact>
    Public Sub CustomDataIsReadAndInserted()
        ' Column names come back lower-cased and types as the database catalog names them.
        Assert.Equal("cma06", MA.getColDtab("INVMA").Rows(0)("ColName"))
        Assert.Equal("character varying", MA.getColData("INVMA", "cGoodsName")("ColType"))
        ' InsertInData runs the built SQL and returns the affected row count.
        Assert.Equal(1, MA.InsertInData(New Text.StringBuilder("insert into INVST values ('IB-D','x')")))
        ' ReSinleDataBool tells whether a code exists in the named table.
        Assert.True(MA.ReSinleDataBool("IB-D", "INVST"))
        Assert.False(MA.ReSinleDataBool("IB-none", "INVST"))
        Assert.Contains(MA.getColDtabSingle("INVST", "cdpName").Rows.Cast(Of DataRow), Function(r) CStr(r(0)) = "x")
    End Sub
End Class
