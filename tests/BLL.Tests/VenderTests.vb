Imports DbHelperSQL
Imports BLL.PUR.Vender
Imports VInfo = Model.PUR.Vender.VenderInfo

Public Class VenderTests
    Private ReadOnly Bll As VenderInfo = VenderInfo.Create()

    Public Sub New()
        TestDb.Init()
    End Sub

    Private Function Add(ByVal Code As String, Optional ByVal Delivery As Decimal = 0, Optional ByVal Quality As Decimal = 0) As VInfo
        Dim vi As New VInfo With {.cVenderCode = Code, .cVenderName = "Name " & Code, .cTaxType = "VAT", .iTax = 13, .iDeliveryScore = Delivery, .iQualityScore = Quality}
        Dim ReErr As String = ""
        Assert.True(Bll.insert(vi, ReErr), ReErr)
        Return vi
    End Function

    <Fact>
    Public Sub SupplierIsInsertedReadUpdatedAndDeleted()
        Dim vi As VInfo = Add("VT-A")
        Dim ReErr As String = ""
        Assert.False(Bll.insert(vi, ReErr))
        Assert.NotEmpty(ReErr)
        vi.cVenderName = "Renamed"
        vi.iTax = 6
        Assert.True(Bll.update(vi))
        Assert.Equal("Renamed", Bll.getVenderInfo_byVenderCode("VT-A").cVenderName)
        Assert.Equal(6D, Bll.GetVenderTax("VT-A"))
        Assert.Equal("VAT", Bll.GetVenderTaxType("VT-A"))
        Assert.Equal(1, Bll.getVenderInfoDataTable_byVenderCode("VT-A").Rows.Count)
        Assert.Single(Bll.getVenderInfoCollection("cVenderName='Renamed'"))
        Assert.Equal(1, Bll.getVenderInfoDataTable("cVenderCode like 'VT-A%'").Rows.Count)
        Assert.Equal("", Bll.getReportDtab("cVenderCode='VT-A'").Rows(0)("cCheckStatusName"))
        Assert.True(Bll.delete("VT-A", ReErr))
        Assert.Null(Bll.getVenderInfo_byVenderCode("VT-A"))
        Assert.False(Bll.delete("VT-A", ReErr))
        Assert.Contains("VT-A", ReErr)
        Add("VT-A2")
        Assert.True(Bll.deleting("VT-A2"))
        Assert.False(Bll.deleting("VT-A2"))
    End Sub

    <Fact>
    Public Sub CheckStatusShowsInCheckedList()
        Add("VT-C")
        Dim ReErr As String = ""
        Dim Checked = Function() Bll.getVenderInfoCollection_Checked("cVenderCode like 'VT-C%'").Select(Function(v) v.cVenderCode).ToList()
        Assert.Empty(Checked())
        Assert.True(Bll.UpdateCheckStatus("VT-C", CheckStatus.已核准, ReErr))
        Assert.Equal({"VT-C"}, Checked())
        Assert.Equal("已核准", Bll.getReportDtab("cVenderCode='VT-C'").Rows(0)("cCheckStatusName"))
        Assert.True(Bll.UpdateCheckStatus("VT-C", CheckStatus.不准交易, ReErr))
        Assert.Empty(Checked())
        Assert.False(Bll.UpdateCheckStatus("VT-none", CheckStatus.已核准, ReErr))
        Assert.Contains("VT-none", ReErr)
    End Sub

    <Fact>
    Public Sub LevelIsTheWorseOfDeliveryAndQualityBands()
        Add("VT-L1", 95, 99)
        Add("VT-L2", 95, 85)
        Add("VT-L3", 50, 99)
        Assert.True(Bll.VenderLevel("90,80,60", "90,80,60", "cVenderCode like 'VT-L%'"))
        Dim Level = Function(Code As String) Bll.getVenderInfo_byVenderCode(Code).cLevel
        Assert.Equal({"A", "B", "D"}, {Level("VT-L1"), Level("VT-L2"), Level("VT-L3")})
    End Sub

    <Fact>
    Public Sub UnitPriceIsTheOneInEffectForThePair()
        DbHelper.Execute("create table if not exists INVMA_Price (cGoodsCode text, cCode text, bSale boolean, iUnitPrice numeric, dStart date);" &
            "insert into INVMA_Price (cGoodsCode, cCode, bSale, iUnitPrice, dStart) values ('G1','VT-P',false,10,'2026-01-01'),('G1','VT-P',false,12,'2026-03-01')," &
            "('G1','VT-P',false,20,'2999-01-01'),('G1','VT-P',true,30,'2026-03-02'),('G2','VT-P',false,5,'2026-02-01')")
        Assert.Equal(12D, Bll.GetiUnitPrice("G1", "VT-P"))
        Assert.Equal(0D, Bll.GetiUnitPrice("G9", "VT-P"))
        Assert.Equal(3, Bll.GetPurUnitPrice("G1", "VT-P").Rows.Count)
        Dim Latest = Bll.GetUnitPriceXh().Select("cCode='VT-P'")
        Assert.Equal({12D, 5D}, Latest.Select(Function(r) CDec(r("iUnitPrice"))))
    End Sub
End Class
