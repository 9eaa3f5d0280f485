Imports DbHelperSQL
Imports Model.CDM

Public Class CdmTests
    Public Sub New()
        TestDb.Init()
    End Sub

    ''' <summary>
    ''' The short name is the name plus "S". ValidateDataFindsByCodeOrName relies on this to look up
    ''' "Valid name" by its short name "Valid nameS".
    ''' </summary>
    Private Shared Function NewBuyer(ByVal Code As String, ByVal Name As String) As Buyer.BuyerInfo
        Return New Buyer.BuyerInfo With {.BuyerCode = Code, .BuyerName = Name, .BuyerShort = Name & "S", .TaxType = "VAT"}
    End Function

    ''' <summary>
    ''' Counts SysLog rows for one function code. Tests compare a count taken before with one taken
    ''' after, so rows left by other tests do not change the difference.
    ''' </summary>
    Private Shared Function LogCount(ByVal Fun As String) As Long
        Return CLng(DbHelper.ExecuteScalar("select count(*) from SysLog where FunCode=@p0", Fun))
    End Function

    <Fact>
    Public Sub BuyersAreKeptCheckedPricedAndLogged()
        Dim Buyers As BLL.CDM.Buyer.BuyerInfo = BLL.CDM.Buyer.BuyerInfo.Create()
        ' Taken before any change, so the later comparison measures only the entries this test
        ' causes.
        Dim Logs As Long = LogCount("bCDM6130_U")
        Dim ReErr As String = ""
        Dim Info As Buyer.BuyerInfo = NewBuyer("CDMJ1", "Buyers buyer")
        Assert.True(Buyers.insert(Info, ReErr), ReErr)
        Info.BuyerName = "Buyers buyer 2"
        Assert.True(Buyers.update(Info))
        Assert.True(Buyers.UpdateCheckStatus("CDMJ1", CheckStatus.已核准, ReErr), ReErr)
        ' A code with no buyer row must be refused. The log count checked below depends on this
        ' refusal.
        Assert.False(Buyers.UpdateCheckStatus("CDMNONE", CheckStatus.已核准, ReErr))
        Dim Got As Buyer.BuyerInfo = Buyers.getBuyerInfoCollection(" and BuyerCode='CDMJ1'").Single()
        ' After the status change to CheckStatus.已核准, BuyerSign reads 1. It is compared as text so
        ' both values fit in one string array.
        Assert.Equal({"Buyers buyer 2", "1"}, {Got.BuyerName, CStr(Got.BuyerSign)})
        ' Exactly two new bCDM6130_U entries are expected across the update and the two status
        ' calls. The insert is logged under bCDM6130_I instead, as the last assertion shows.
        Assert.Equal(LogCount("bCDM6130_U"), Logs + 2)
        Assert.Equal("Buyers buyer 2", Buyers.getReportDtab(" and BuyerCode='CDMJ1'").Rows(0)("BuyerName"))
        Assert.Equal("VAT", Buyers.GetBuyerTaxType("CDMJ1"))
        DbHelper.Execute("insert into CDM_WHBuyerPrice values ('CDMJ1', 'G1', 12.5)")
        ' The price is found by buyer and goods code in CDM_WHBuyerPrice, whose columns are filled
        ' here as buyer, goods, price.
        Assert.Equal(12.5D, Buyers.GetiUnitPrice("CDMJ1", "G1"))
        DbHelper.Execute("insert into CDM_WHBuyerPrice values ('00005', 'G1', 3), ('00005', 'G2', 4)")
        ' G1 and G2 are each expected once, so the CDMJ1 row for G1 inserted above must not appear
        ' in this result. The codes are sorted because row order is not asserted.
        Assert.Equal({"G1", "G2"}, Buyers.GetUnitPriceXh().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("GoodsCode"))).OrderBy(Function(s) s))
        Assert.True(Buyers.delete("CDMJ1", ReErr), ReErr)
        Assert.Empty(Buyers.getBuyerInfoCollection(" and BuyerCode='CDMJ1'"))
        ' Deleting a buyer that is already gone returns False.
        Assert.False(Buyers.delete("CDMJ1", ReErr))
        ' The insert and the one successful delete each leave an entry whose FieldValue begins
        ' with the buyer code. The refused second delete leaves none, giving 2.
        Assert.Equal(2L, CLng(DbHelper.ExecuteScalar("select count(*) from SysLog where FieldValue like 'BuyerCode = CDMJ1%' and FunCode in ('bCDM6130_I','bCDM6130_D')")))
    End Sub

    <Fact>
    Public Sub NewBuyerCodeTakesConfiguredLengthAndTakenCodeIsRefused()
        Dim Buyers As BLL.CDM.Buyer.BuyerInfo = BLL.CDM.Buyer.BuyerInfo.Create()
        Dim ReErr As String = ""
        ' An empty code asks insert to generate one and write it back into the object, which the
        ' digit checks below read.
        Dim A As Buyer.BuyerInfo = NewBuyer("", "Len five")
        ' BuyerCodeLen sets the digit count of generated codes. The Finally block restores 0 even
        ' if the insert fails, so later inserts and other tests get the default length.
        DbHelper.Execute("update SysBasicSetting set BuyerCodeLen=5")
        Try
            Assert.True(Buyers.insert(A, ReErr), ReErr)
        Finally
            DbHelper.Execute("update SysBasicSetting set BuyerCodeLen=0")
        End Try
        Dim B As Buyer.BuyerInfo = NewBuyer("", "Len three")
        Assert.True(Buyers.insert(B, ReErr), ReErr)
        Assert.Matches("^[0-9]{5}$", A.BuyerCode)
        ' With BuyerCodeLen at 0, the generated code has three digits.
        Assert.Matches("^[0-9]{3}$", B.BuyerCode)
        Dim C As Buyer.BuyerInfo = NewBuyer("", "Len three again")
        Assert.True(Buyers.insert(C, ReErr), ReErr)
        ' Each generated code is one above the previous one; for example, B "004" is followed by C
        ' "005".
        Assert.Equal(CInt(B.BuyerCode) + 1, CInt(C.BuyerCode))
        ReErr = ""
        ' Reusing B's code must fail, and the error text must name that code. ReErr is cleared
        ' just before, so the Contains check sees only this message.
        Assert.False(Buyers.insert(NewBuyer(B.BuyerCode, "Twin"), ReErr))
        Assert.Contains(B.BuyerCode, ReErr)
        ' The refused twin insert leaves the stored buyer unchanged.
        Assert.Equal("Len three", Buyers.ValidateData(B.BuyerCode).BuyerName)
        ' Removes all three buyers so generated codes do not pile up across runs.
        For Each Info In {A, B, C}
            Assert.True(Buyers.delete(Info.BuyerCode, ReErr), ReErr)
        Next
    End Sub

    <Fact>
    Public Sub ValidateDataFindsByCodeOrName()
        Dim Buyers As BLL.CDM.Buyer.BuyerInfo = BLL.CDM.Buyer.BuyerInfo.Create()
        Dim ReErr As String = ""
        Assert.True(Buyers.insert(NewBuyer("CDMV1", "Valid name"), ReErr), ReErr)
        Assert.Equal("Valid name", Buyers.ValidateData("CDMV1").BuyerName)
        ' One argument matches either BuyerCode or BuyerName.
        Assert.Equal("CDMV1", Buyers.ValidateData("Valid name").BuyerCode)
        Assert.Null(Buyers.ValidateData("No such buyer"))
        ' The short name is not matched unless the second argument is True, as the next line
        ' shows.
        Assert.Null(Buyers.ValidateData("Valid nameS"))
        Assert.Equal("CDMV1", Buyers.ValidateData("Valid nameS", True).BuyerCode)
        ' The third argument is an extra condition on the lookup. A buyer that never went through
        ' UpdateCheckStatus does not match BuyerSign=1, so Nothing comes back.
        Assert.Null(Buyers.ValidateData("CDMV1", False, " and BuyerSign=1"))
        Buyers.delete("CDMV1", ReErr)
    End Sub

    <Fact>
    Public Sub Barcode1ListsInsertsAndDeletes()
        Dim Barcodes As BLL.CDM.Barcode1 = BLL.CDM.Barcode1.Create()
        ' Rows are keyed by cMC01 and cMC02 together.
        Assert.Equal(ExecResult.Succeed, Barcodes.Insert(New Barcode.Barcode1Info With {.cMC01 = "CDMB", .cMC02 = "1", .cMC03 = "one"}))
        Assert.Equal(ExecResult.Succeed, Barcodes.Insert(New Barcode.Barcode1Info With {.cMC01 = "CDMB", .cMC02 = "2", .cMC03 = "two"}))
        ' A second row with an existing cMC01/cMC02 pair is refused with Fail.
        Assert.Equal(ExecResult.Fail, Barcodes.Insert(New Barcode.Barcode1Info With {.cMC01 = "CDMB", .cMC02 = "2"}))
        Assert.Equal({"one", "two"}, Barcodes.getBarcode1InfoCollection("CDMB").Select(Function(b) b.cMC03))
        Assert.Equal("two", Barcodes.getInfo(" and cMC01='CDMB' and cMC02='2'").Single().cMC03)
        Assert.Equal(ExecResult.Succeed, Barcodes.Delete("CDMB", "1"))
        ' Deleting a pair that no longer exists returns Fail.
        Assert.Equal(ExecResult.Fail, Barcodes.Delete("CDMB", "1"))
        ' With no argument, every row is listed, so the result is filtered to this test's cMC01.
        Assert.Equal({"2"}, Barcodes.getBarcode1InfoCollection().Where(Function(b) b.cMC01 = "CDMB").Select(Function(b) b.cMC02))
        Barcodes.Delete("CDMB", "2")
    End Sub

    <Fact>
    Public Sub Barcode2PicturesFromFilesComeBackByteForByte()
        Dim Barcodes As BLL.CDM.Barcode2 = BLL.CDM.Barcode2.Create()
        Dim Old As Byte() = {1, 2, 3}
        ' Pic2 is set first so the later WritePic call can be shown to leave it alone.
        Assert.Equal(ExecResult.Succeed, Barcodes.Insert(New Barcode.Barcode2Info With {.bc2id = "CDMP", .Pic2 = Old}))
        ' 70,000 bytes of i*7 mod 256 (index 40 gives 24). The varying pattern makes any lost,
        ' shortened or shifted byte fail the comparison.
        Dim Pic1 As Byte() = Enumerable.Range(0, 70000).Select(Function(i) CByte(i * 7 Mod 256)).ToArray()
        Dim Pic3 As Byte() = {0, 255, 0}
        Dim Path1 As String = IO.Path.GetTempFileName(), Path3 As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(Path1, Pic1)
        IO.File.WriteAllBytes(Path3, Pic3)
        ' The Using block keeps both files open until WritePic has read them. The first and third
        ' stream arguments end up in Pic1 and Pic3, while slots given Nothing keep their old
        ' content: Pic2 stays Old and Pic4 stays null.
        Using Fs1 As New IO.FileStream(Path1, IO.FileMode.Open), Fs3 As New IO.FileStream(Path3, IO.FileMode.Open)
            Barcodes.WritePic("CDMP", Fs1, Nothing, Fs3, Nothing, Nothing)
        End Using
        Dim Got As Barcode.Barcode2Info = Barcodes.getInfo().Single(Function(b) b.bc2id = "CDMP")
        Assert.Equal(Pic1, Got.Pic1)
        Assert.Equal(Old, Got.Pic2)
        Assert.Equal(Pic3, Got.Pic3)
        Assert.Null(Got.Pic4)
        ' QueryM is expected to return the one record written above.
        Assert.Equal(1, Barcodes.QueryM().Rows.Count)
        ' Delete with no arguments removes every row, after which getInfo is empty.
        Assert.Equal(ExecResult.Succeed, Barcodes.Delete())
        Assert.Empty(Barcodes.getInfo())
    End Sub

    <Fact>
    Public Sub BillPFsAreKeptAndNextCodeFollowsHighest()
        Dim Formats As BLL.CDM.BillPF = BLL.CDM.BillPF.Create()
        ' With no code yet for the sort, the first code is the sort followed by "001".
        Assert.Equal("CDMPF001", Formats.getNewOrderCode_byOrderSort(Nothing, "CDMPF"))
        Assert.Equal(ExecResult.Succeed, Formats.Insert(New BillPF.BillPFInfo With {.OrderSort = "CDMPF", .OrderCode = "CDMPF001", .PFName = "a"}))
        Assert.Equal(ExecResult.Succeed, Formats.Insert(New BillPF.BillPFInfo With {.OrderSort = "CDMPF", .OrderCode = "CDMPF009", .PFName = "b"}))
        ' The next number is one above the highest existing one, not a count: 009 is highest, so
        ' 010 follows even though 002 to 008 are free.
        Assert.Equal("CDMPF010", Formats.getNewOrderCode_byOrderSort(Nothing, "CDMPF"))
        ' The update matches on OrderSort plus OrderCode and replaces name "b" with "c".
        Assert.Equal(ExecResult.Succeed, Formats.Update(New BillPF.BillPFInfo With {.OrderSort = "CDMPF", .OrderCode = "CDMPF009", .PFName = "c"}))
        Assert.Equal({"a", "c"}, Formats.getBillPFInfoCollection("CDMPF").Select(Function(b) b.PFName))
        Assert.Equal("c", Formats.getInfo(" and OrderCode='CDMPF009'").Single().PFName)
        Assert.Equal(ExecResult.Succeed, Formats.Delete("CDMPF", "CDMPF009"))
        Assert.Equal(ExecResult.Fail, Formats.Delete("CDMPF", "CDMPF009"))
        ' With 009 deleted, 001 is the highest, so 002 comes next.
        Assert.Equal("CDMPF002", Formats.getNewOrderCode_byOrderSort(Nothing, "CDMPF"))
        Formats.Delete("CDMPF", "CDMPF001")
    End Sub
End Class
