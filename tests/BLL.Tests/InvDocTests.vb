Imports DbHelperSQL
Imports Model.INV.Bill

Public Class InvDocTests
    Public Sub New()
        TestDb.Init()
    End Sub

    Private Shared Function Stock(ByVal Goods As String, ByVal Store As String) As Decimal
        ' Stock of one goods in one store. A missing row reads as 0 when the scalar comes back as
        ' Nothing.
        Return CDec(If(DbHelper.ExecuteScalar("select iNum from INV_Stock where cGoodsCode=@p0 and cStockCode=@p1", Goods, Store), 0D))
    End Function

    ''' <summary>
    ''' An adjustment line of sort AJ dated 2 January 2026 in store W1; only the code, goods and
    ''' quantity vary.
    ''' </summary>
    Private Shared Function AJLine(ByVal Code As String, ByVal Goods As String, ByVal Qty As Decimal) As INVAJInfo
        Return New INVAJInfo With {.cAJ01 = "AJ", .cAJ02 = Code, .dAJ06 = #1/2/2026#, .cGoodsCode = Goods, .cStockCode = "W1", .iQty = Qty}
    End Function

    <Fact>
    Public Sub AdjustmentIsWrittenListedAndDeleted()
        Dim Doc = BLL.INV.INVAJ.Create(), ReErr As String = ""
        Assert.Equal(CustomCommon.ExecResult.Succeed, Doc.Insert(AJLine("T6AJ1", "T6G1", 2), ReErr))
        Doc.Insert(AJLine("T6AJ1", "T6G2", 3), ReErr)
        Dim Line = AJLine("T6AJ1", "T6G2", 5) : Line.cAJ07 = "note"
        ' The update changes the T6G2 line (quantity 5, note) and leaves T6G1 at 2.
        Assert.Equal(CustomCommon.ExecResult.Succeed, Doc.Update(Line, ReErr))
        Assert.Equal({2D, 5D}, Doc.getINVAJInfoCollection("", "AJ", "T6AJ1").OrderBy(Function(i) i.cGoodsCode).Select(Function(i) i.iQty))
        Assert.Equal("T6G2", Doc.getInfo(" and cAJ07='note'").Single().cGoodsCode)
        ' The report's first table holds one row per line.
        Assert.Equal(2, Doc.getReportDSet("AJ", "T6AJ1").Tables(0).Rows.Count)
        ' Delete removes the whole document. Repeating it returns Fail.
        Assert.Equal(CustomCommon.ExecResult.Succeed, Doc.Delete("AJ", "T6AJ1", ReErr))
        Assert.Equal(CustomCommon.ExecResult.Fail, Doc.Delete("AJ", "T6AJ1", ReErr))
        Assert.Empty(Doc.getINVAJInfoCollection("", "AJ", "T6AJ1"))
    End Sub

    <Fact>
    Public Sub PostingAndReversingAnAdjustmentLeavesTheStockAndWarnsOfGoodsAtOrBelowZero()
        Dim Doc = BLL.INV.INVAJ.Create(), ReErr As String = ""
        ' Opening stock in W1 is 4, 1, 9 and 1.
        DbHelper.Execute("insert into INV_Stock values ('T6W1','W1',4),('T6W2','W1',1),('T6W3','W1',9),('T6W4','W1',1)")
        Doc.Insert(AJLine("T6AJ2", "T6W1", -4), ReErr)
        Doc.Insert(AJLine("T6AJ2", "T6W2", -3), ReErr)
        Doc.Insert(AJLine("T6AJ2", "T6W3", -1), ReErr)
        Doc.Insert(AJLine("T6AJ2", "T6W4", 6), ReErr)
        ' Posting (True) adds each quantity: 4-4=0, 1-3=-2, 9-1=8, 1+6=7.
        Assert.True(Doc.UpdateStock("AJ", "T6AJ2", True, ReErr))
        Assert.Equal({0D, -2D, 8D, 7D}, {Stock("T6W1", "W1"), Stock("T6W2", "W1"), Stock("T6W3", "W1"), Stock("T6W4", "W1")})
        ' ReErr lists the goods at or below zero after the full-width colon, comma separated: T6W1
        ' at 0 and T6W2 at -2. They are sorted because order is not asserted.
        Assert.Equal({"T6W1", "T6W2"}, ReErr.Split("："c)(1).Split(","c).OrderBy(Function(s) s))
        ' Reversing (False) subtracts the quantities again, restoring 4, 1, 9, 1. ReErr ends empty
        ' because nothing is left at or below zero.
        Assert.True(Doc.UpdateStock("AJ", "T6AJ2", False, ReErr))
        Assert.Equal({4D, 1D, 9D, 1D}, {Stock("T6W1", "W1"), Stock("T6W2", "W1"), Stock("T6W3", "W1"), Stock("T6W4", "W1")})
        Assert.Equal("", ReErr)
    End Sub

    <Fact>
    Public Sub NewCodesFollowTheHighestAndSkipTheListed()
        Dim Doc = BLL.INV.INVAJ.Create(), ReErr As String = ""
        ' A code is the sort, the date as yyyyMMdd and a four-digit number; the first code of a
        ' day ends in 0001.
        Assert.Equal("AJ202603010001", Doc.getNewOrderCode("AJ", #3/1/2026#))
        Doc.Insert(AJLine("AJ202603010007", "T6N", 1), ReErr)
        Doc.Insert(AJLine("AJ202603020009", "T6N", 1), ReErr)
        ' The highest code for 1 March is 0007, so 0008 comes next. The 2 March code does not
        ' count.
        Assert.Equal("AJ202603010008", Doc.getNewOrderCode("AJ", #3/1/2026#))
        Dim Taken As New CustomCommon.ObjectCollection(Of String) From {"AJ202603010008", "AJ202603010009"}
        ' Codes in the list are skipped: with 0008 and 0009 taken, the result is 0010.
        Assert.Equal("AJ202603010010", Doc.getNewOrderCode_byOrderSort(Taken, "AJ", #3/1/2026#))
        ' Numbering is per document type, so count sheets start at 0001.
        Assert.Equal("CS202603010001", BLL.INV.INVCS.Create().getNewOrderCode("CS", #3/1/2026#))
    End Sub

    <Fact>
    Public Sub AdjustmentIsBuiltFromACountSheetAndUndoneWithIt()
        Dim Doc = BLL.INV.INVCS.Create(), ReErr As String = ""
        For Each Row In {("T6C1", 2D), ("T6C2", -1D)}
            Assert.Equal(CustomCommon.ExecResult.Succeed, Doc.Insert(New INVCSInfo With {.cCS01 = "CS", .cCS03 = "T6CS1", .dCS06 = #4/5/2026#,
                .cCS09 = "u1", .cCS10 = "c1", .dCS11 = #4/6/2026#, .cCS12 = "count", .cGoodsCode = Row.Item1, .cStockCode = "W2", .iQty = Row.Item2}, ReErr))
        Next
        ' Builds adjustment lines from the sheet, linked back through cAJ03 (sheet sort) and cAJ04
        ' (sheet code).
        Assert.True(Doc.BuildAdjustOrder("CS", "T6CS1", ReErr))
        Dim Lines = BLL.INV.INVAJ.Create().getInfo(" and cAJ03='CS' and cAJ04='T6CS1'")
        Assert.Equal({"T6C1", "T6C2"}, Lines.Select(Function(i) i.cGoodsCode).OrderBy(Function(s) s))
        Assert.Equal({2D, -1D}, Lines.OrderBy(Function(i) i.cGoodsCode).Select(Function(i) i.iQty))
        ' Every line gets code AJ + sheet date 20260405 + 0001, cCS12 in cAJ07, cCS10 in cCH01,
        ' dCS11 in dCH06, and the sheet's store.
        Assert.All(Lines, Sub(i) Assert.Equal(("AJ202604050001", "count", "c1", #4/6/2026#, "W2"), (i.cAJ02, i.cAJ07, i.cCH01, i.dCH06, i.cStockCode)))
        ' Undoing removes the adjustment lines and clears cCS10 but keeps the sheet's two rows.
        Assert.True(Doc.ReOrderUnCheckedBool("CS", "T6CS1", ReErr))
        Assert.Empty(BLL.INV.INVAJ.Create().getInfo(" and cAJ04='T6CS1'"))
        Assert.All(Doc.getINVCSInfoCollection("", "CS", "T6CS1"), Sub(i) Assert.Null(i.cCS10))
        Assert.Equal(2, Doc.getInfo(" and cCS03='T6CS1'").Count)
    End Sub

    <Fact>
    Public Sub TwoSheetsOfOneDayBuildAdjustmentsWithConsecutiveCodes()
        Dim Doc = BLL.INV.INVCS.Create(), ReErr As String = ""
        For Each Sheet In {"T6CS2", "T6CS3"}
            Assert.Equal(CustomCommon.ExecResult.Succeed, Doc.Insert(New INVCSInfo With {.cCS01 = "CS", .cCS03 = Sheet, .dCS06 = #8/2/2026#, .cGoodsCode = Sheet & "G", .cStockCode = "W2", .iQty = 1}, ReErr))
            Assert.True(Doc.BuildAdjustOrder("CS", Sheet, ReErr), ReErr)
        Next
        Dim Lines = BLL.INV.INVAJ.Create().getInfo(" and cAJ02 like 'AJ20260802%'").OrderBy(Function(i) i.cAJ02)
        ' The second sheet of the same day gets the next number, 0002.
        Assert.Equal({("AJ202608020001", "T6CS2", "T6CS2G"), ("AJ202608020002", "T6CS3", "T6CS3G")}, Lines.Select(Function(i) (i.cAJ02, i.cAJ04, i.cGoodsCode)))
    End Sub

    <Fact>
    Public Sub NoAdjustmentIsBuiltFromASheetWithoutRows()
        Dim ReErr As String = "", Before = DbHelper.ExecuteScalar("select count(*) from INVAJ")
        ' A sheet with no rows builds nothing and leaves the INVAJ count unchanged.
        Assert.False(BLL.INV.INVCS.Create().BuildAdjustOrder("CS", "T6NONE", ReErr))
        Assert.Equal(Before, DbHelper.ExecuteScalar("select count(*) from INVAJ"))
    End Sub

    <Fact>
    Public Sub ReceiptPostsAndReversesAndNamesGoodsThatReversingTakesBelowZero()
        Dim Doc = BLL.INV.INVPA.Create(), ReErr As String = ""
        ' T6P1 starts at 1 in W3; T6P2 has no stock row.
        DbHelper.Execute("insert into INV_Stock values ('T6P1','W3',1)")
        For Each Goods In {"T6P1", "T6P2"}
            Assert.Equal(CustomCommon.ExecResult.Succeed, Doc.Insert(New INVPAInfo With {.cPA01 = "PA", .cPA03 = "T6PA1", .cGoodsCode = Goods, .cStockCode = "W3", .iQty = 5}, ReErr))
        Next
        ' With the default argument, no goods are named.
        Assert.Equal("", Doc.RePpperLimitBool("PA", "T6PA1"))
        ' With False, the goods that reversing would take below zero are named: before posting
        ' that is both, at 1-5 and 0-5.
        Assert.Equal("T6P1,T6P2", Doc.RePpperLimitBool("PA", "T6PA1", False))
        Assert.True(Doc.UpdateStock("PA", "T6PA1", True, ReErr))
        Assert.Equal({6D, 5D}, {Stock("T6P1", "W3"), Stock("T6P2", "W3")})
        ' After posting to 6 and 5, reversing would leave 1 and 0, so nothing is named.
        Assert.Equal("", Doc.RePpperLimitBool("PA", "T6PA1", False))
        Assert.True(Doc.UpdateStock("PA", "T6PA1", False, ReErr))
        Assert.Equal({1D, 0D}, {Stock("T6P1", "W3"), Stock("T6P2", "W3")})
        Assert.Equal(2, Doc.getInfo(" and cPA03='T6PA1'", "PA").Count)
        ' getInfo also filters by sort, and PX has no lines.
        Assert.Empty(Doc.getInfo(" and cPA03='T6PA1'", "PX"))
        Assert.Equal(2, Doc.getReportDtab("cPA03='T6PA1'").Rows.Count)
    End Sub

    <Fact>
    Public Sub TransferMovesStockAndMovesItBack()
        Dim Doc = BLL.INV.INVTF.Create(), ReErr As String = ""
        DbHelper.Execute("insert into INV_Stock values ('T6T1','WA',10)")
        Doc.Insert(New INVTFInfo With {.cTF01 = "TF", .cTF03 = "T6TF1", .cGoodsCode = "T6T1", .cStockCode = "WA", .cInStockCode = "WB", .iQty = 4}, ReErr)
        ' Posting moves 4 from WA to cInStockCode WB: 10-4=6 and 0+4=4.
        Assert.True(Doc.UpdateStock("TF", "T6TF1", True, ReErr))
        Assert.Equal({6D, 4D}, {Stock("T6T1", "WA"), Stock("T6T1", "WB")})
        ' Reversing moves the 4 back, to 10 in WA and 0 in WB.
        Assert.True(Doc.UpdateStock("TF", "T6TF1", False, ReErr))
        Assert.Equal({10D, 0D}, {Stock("T6T1", "WA"), Stock("T6T1", "WB")})
        Assert.Equal("WB", Doc.getINVTFInfoCollection("", "TF", "T6TF1").Single().cInStockCode)
        Assert.Equal(1, Doc.getReportDSet("TF", "T6TF1").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub KeyedRecordsAreWrittenListedAndDeleted()
        Dim ReErr As String = ""
        ' Four tables keyed by their 01 and 02 fields, exercised the same way.
        Dim AK = BLL.INV.INVAK.Create(), CT = BLL.INV.INVCT.Create(), PB = BLL.INV.INVPB.Create(), TG = BLL.INV.INVTG.Create()
        AK.Insert(New INVAKInfo With {.cAK01 = "T6", .cAK02 = "1", .cAK03 = "a"}, ReErr)
        CT.Insert(New INVCTInfo With {.cCT01 = "T6", .cCT02 = "1", .cCT03 = "a"}, ReErr)
        PB.Insert(New INVPBInfo With {.cPB01 = "T6", .cPB02 = "1", .cPB03 = "a"}, ReErr)
        TG.Insert(New INVTGInfo With {.cTG01 = "T6", .cTG02 = "1", .cTG03 = "a"}, ReErr)
        Assert.Equal(CustomCommon.ExecResult.Succeed, AK.Update(New INVAKInfo With {.cAK01 = "T6", .cAK02 = "1", .cAK03 = "b"}, ReErr))
        CT.Update(New INVCTInfo With {.cCT01 = "T6", .cCT02 = "1", .cCT03 = "b"}, ReErr)
        PB.Update(New INVPBInfo With {.cPB01 = "T6", .cPB02 = "1", .cPB03 = "b"})
        TG.Update(New INVTGInfo With {.cTG01 = "T6", .cTG02 = "1", .cTG03 = "b"}, ReErr)
        ' The lookups differ: CT by both keys, TG by the second key with the first filtered here.
        Assert.Equal({"b", "b", "b", "b"}, {AK.getINVAKInfoCollection("T6").Single().cAK03, CT.getINVCTInfoCollection("T6", "1").Single().cCT03,
                     PB.getINVPBInfoCollection("T6").Single().cPB03, TG.getINVTGInfoCollection("", "1").Single(Function(i) i.cTG01 = "T6").cTG03})
        Assert.Equal({1, 1, 1, 1}, {AK.getINVAKInfoDtab("T6", "1").Rows.Count, CT.getINVCTInfoDtab("T6").Rows.Count, PB.getINVPBInfoDtab("T6", "1").Rows.Count, TG.getINVTGInfoDtab("T6", "1").Rows.Count})
        Assert.Equal({CustomCommon.ExecResult.Succeed, CustomCommon.ExecResult.Succeed, CustomCommon.ExecResult.Succeed, CustomCommon.ExecResult.Succeed},
                     {AK.Delete("T6", "1", ReErr), CT.Delete("T6", "1", ReErr), PB.Delete("T6", "1", ReErr), TG.Delete("T6", "1", ReErr)})
        ' After the deletes, listing with an empty second key finds nothing for T6.
        Assert.Equal(0, PB.getINVPBInfoDtab("T6", "").Rows.Count + TG.getINVTGInfoDtab("T6", "").Rows.Count)
    End Sub
End Class
