Imports DbHelperSQL
Imports BLL.PUR.Vender
Imports VInfo = Model.PUR.Vender.VenderInfo

Public Class VenderTests
    ''' <summary>
    ''' Each test gets a new VenderInfo, because the class is instantiated per test.
    ''' </summary>
    Private ReadOnly Bll As VenderInfo = VenderInfo.Create()

    Public Sub New()
        TestDb.Init()
    End Sub

    ''' <summary>
    ''' Add inserts a supplier with tax type VAT and optional scores. If the insert fails, ReErr
    ''' becomes the assertion message.
    ''' </summary>
    Private Function Add(ByVal Code As String, Optional ByVal Delivery As Decimal = 0, Optional ByVal Quality As Decimal = 0) As VInfo
        Dim vi As New VInfo With {.cVenderCode = Code, .cTaxType = "VAT", .iDeliveryScore = Delivery, .iQualityScore = Quality}
        Dim ReErr As String = ""
        Assert.True(Bll.insert(vi, ReErr), ReErr)
        Return vi
    End Function

    <Fact>
    Public Sub SupplierIsInsertedReadUpdatedAndDeleted()
        Dim vi As VInfo = Add("VTA")
        Dim ReErr As String = ""
        ' A second insert of the same code must return False and set ReErr.
        Assert.False(Bll.insert(vi, ReErr) OrElse ReErr = "")
        vi.cVenderName = "Renamed"
        vi.iTax = 6
        Assert.True(Bll.update(vi))
        Assert.Equal("Renamed", Bll.getVenderInfo_byVenderCode("VTA").cVenderName)
        Assert.Equal(6D, Bll.GetVenderTax("VTA"))
        Assert.Equal("VAT", Bll.GetVenderTaxType("VTA"))
        Assert.Equal(1, Bll.getVenderInfoDataTable_byVenderCode("VTA").Rows.Count)
        Assert.Single(Bll.getVenderInfoCollection("cVenderName='Renamed'"))
        Assert.Equal(1, Bll.getVenderInfoDataTable("cVenderCode like 'VTA%'").Rows.Count)
        ' delete reports a failure through ReErr naming the code. deleting returns only a Boolean.
        Assert.True(Bll.delete("VTA", ReErr))
        Assert.Null(Bll.getVenderInfo_byVenderCode("VTA"))
        Assert.False(Bll.delete("VTA", ReErr))
        Assert.Contains("VTA", ReErr)
        Add("VTA2")
        Assert.True(Bll.deleting("VTA2"))
        Assert.False(Bll.deleting("VTA2"))
    End Sub

    <Fact>
    Public Sub CheckStatusShowsInCheckedList()
        Add("VTC")
        Dim ReErr As String = ""
        ' The lambda queries again on each call, so it reflects the latest status.
        Dim Checked = Function() Bll.getVenderInfoCollection_Checked("cVenderCode like 'VTC%'").Select(Function(v) v.cVenderCode).ToList()
        Assert.Empty(Checked())
        ' Setting this status puts VTC in the checked list. The report shows the status name in
        ' cCheckStatusName.
        Assert.True(Bll.UpdateCheckStatus("VTC", CheckStatus.已核准, ReErr))
        Assert.Equal({"VTC"}, Checked())
        Assert.Equal("已核准", Bll.getReportDtab("cVenderCode='VTC'").Rows(0)("cCheckStatusName"))
        ' Changing to this status takes VTC out of the checked list again.
        Assert.True(Bll.UpdateCheckStatus("VTC", CheckStatus.不准交易, ReErr))
        Assert.Empty(Checked())
        Assert.False(Bll.UpdateCheckStatus("VTnone", CheckStatus.已核准, ReErr))
        Assert.Contains("VTnone", ReErr)
    End Sub

    <Fact>
    Public Sub LevelIsTheWorseOfDeliveryAndQualityBands()
        Add("VTL1", 95, 99)
        Add("VTL2", 95, 85)
        Add("VTL3", 50, 99)
        ' Thresholds split scores into A at 90 or above, B at 80, C at 60 and D below that. The
        ' worse band of the two scores wins. VTL2: delivery 95 gives A and quality 85 gives B, so
        ' the level is B. VTL3: delivery 50 gives D, so the level is D.
        Assert.True(Bll.VenderLevel("90,80,60", "90,80,60", "cVenderCode like 'VTL%'"))
        Dim Level = Function(Code As String) Bll.getVenderInfo_byVenderCode(Code).cLevel
        Assert.Equal({"A", "B", "D"}, {Level("VTL1"), Level("VTL2"), Level("VTL3")})
    End Sub

    <Fact>
    Public Sub UnitPriceIsTheOneInEffectForThePair()
        ' For G1 and VTP there are three purchase prices, 10, 12 and 20, the last with a
        ' far-future start. There is also a sale price of 30. G2 has one purchase price of 5.
        DbHelper.Execute("insert into INVMA_Price (cGoodsCode, cCode, bSale, iUnitPrice, dStart) values ('G1','VTP',false,10,'2026-01-01'),('G1','VTP',false,12,'2026-03-01')," &
            "('G1','VTP',false,20,'2999-01-01'),('G1','VTP',true,30,'2026-03-02'),('G2','VTP',false,5,'2026-02-01')")
        ' The answer is 12: the latest purchase price already in effect. The sale row and the
        ' future row are skipped.
        Assert.Equal(12D, Bll.GetiUnitPrice("G1", "VTP"))
        ' A pair with no price gives 0.
        Assert.Equal(0D, Bll.GetiUnitPrice("G9", "VTP"))
        ' GetPurUnitPrice lists all three purchase rows for the pair, including the future one.
        Assert.Equal(3, Bll.GetPurUnitPrice("G1", "VTP").Rows.Count)
        Dim Latest = Bll.GetUnitPriceXh().Select("cCode='VTP'")
        ' The latest effective purchase price is returned per goods code: 12 for G1 and 5 for G2.
        Assert.Equal({12D, 5D}, Latest.Select(Function(r) CDec(r("iUnitPrice"))))
    End Sub
End Class
