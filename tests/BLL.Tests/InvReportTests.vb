Imports DbHelperSQL
Imports BLL.INV

Public Class InvReportTests
    Private ReadOnly Bll As Report = Report.Create()
    ''' <summary>
    ''' G1 selects one goods. Mine matches RG plus any single character, so RG1 to RG3. M1 and M31
    ''' bound March.
    ''' </summary>
    Private Const G1 As String = "cGoodsCode='RG1'"
    Private Const Mine As String = "cGoodsCode like 'RG_'", M1 As String = "2026-03-01", M31 As String = "2026-03-31"

    ''' <summary>
    ''' RG1 (price 2): PA 30 and 20 into S1, TF 10 from S1 to S2, AJ +40 (Jan 10) and +15 (Mar 20), PL 5
    ''' (Mar 15): 90 in S1, 10 in S2; RG2: PA 5, PL 5; RG3: 0.
    ''' </summary>
    Private Shared ReadOnly Data As New Lazy(Of Boolean)(
        Function()
            Const K As String = "cGoodsCode, cStockCode, iQty) values "
            ' Seeds every report table in one batch, and Lazy runs it once per process for all
            ' instances. INV_Stock agrees with the movements: RG1 in S1 is 30+20-10+40+15-5 = 90.
            ' AJ-3 has no goods, and the count sheet CS-1 does not change stock.
            DbHelper.Execute("insert into INVMA (cMA06, iPrice) values ('RG1',2),('RG2',1),('RG3',1);" &
                "insert into INVPA (cPA01, cPA03, " & K & "('PA','PA-1','RG1','S1',30),('PA','PA-2','RG1','S1',20),('PA','PA-3','RG2','S1',5);" &
                "insert into INVTF (cTF01, cTF03, cInStockCode, " & K & "('TF','TF-1','S2','RG1','S1',10);" &
                "insert into INVAJ (cAJ01, cAJ02, dAJ06, " & K & "('AJ','AJ-1','2026-03-20','RG1','S1',15),('AJ','AJ-2','2026-01-10','RG1','S1',40),('AJ','AJ-3','2026-03-20',null,null,null);" &
                "insert into INVPL values ('PL','PL-1','2026-03-15','RG1','S1',5),('PL','PL-2','2026-01-06','RG2','S1',5);" &
                "insert into INVCS (cCS01, cCS03, dCS06, " & K & "('CS','CS-1','2026-03-20','RG1','S1',3);" &
                "insert into INV_Stock values ('RG1','S1',90),('RG1','S2',10),('RG2','S1',0),('RG3','S1',0)")
            Return True
        End Function)

    Public Sub New()
        TestDb.Init()
        ' Reading Value forces the seed before any test of this instance runs.
        Dim Done As Boolean = Data.Value
    End Sub

    ''' <summary>
    ''' One decimal per row, in row order.
    ''' </summary>
    Private Shared Function Col(ByVal Dtab As DataTable, ByVal Name As String) As Decimal()
        Return Dtab.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(Name))).ToArray()
    End Function

    ''' <summary>
    ''' Distinct goods codes in first-seen order.
    ''' </summary>
    Private Shared Function Goods(ByVal Dtab As DataTable) As String()
        Return Dtab.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cGoodsCode"))).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub DocumentDetailsAddUpToSummaries()
        Assert.Equal({30D, 20D}, Col(Bll.getINVPADReportDtab(G1), "iNum"))
        ' The summary is 30+20 = 50, worth 100 at price 2.
        Assert.Equal({50D, 100D}, {"iNum", "iMoney"}.Select(Function(c) Col(Bll.getINVPASReportDtab(G1), c).Single()))
        Assert.Equal({40D, 15D}, Col(Bll.getINVAJDReportDtab(G1), "iNum"))
        Assert.Equal({55D}, Col(Bll.getINVAJSReportDtab(G1), "iNum"))
        ' A transfer gives an out row of -10 and an in row of 10.
        Assert.Equal({-10D, 10D}, Col(Bll.getINVTFDReportDtab(G1), "iQty"))
        Assert.Equal({3D, 5D}, {Bll.getINVCSDReportDtab(G1), Bll.getINVPLDReportDtab(G1)}.Select(Function(t) Col(t, "iNum").Single()))
    End Sub

    <Fact>
    Public Sub AgeingPutsStockInItsBand()
        Assert.Equal({90D, 10D}, Col(Bll.getDWHstockDtab(G1), "iNum"))
        ' Bands at 30 and 60 days back from 31 March. RG2 and RG3 hold no stock and are left out.
        Dim Dtab As DataTable = Bll.getStockAgingReportDtab(Mine, #3/31/2026#, "30,60", 0, False)
        Assert.Equal({"RG1"}, Goods(Dtab))
        ' First row: 90 in S1, 15 from 20 March in the first band, none in the second, and the
        ' remainder 90-15 = 75 in the last. With False there is no money column.
        Assert.Equal({90D, 15D, 0D, 75D}, {"iNum", "iNum1", "iNum2", "iNum3"}.Select(Function(c) Col(Dtab, c)(0)))
        Assert.False(Dtab.Columns.Contains("iMoney"))
        ' Mode 1 with "1,2" and True: 15, 40 from January, the remainder 90-15-40 = 35, and money
        ' 90 × 2 = 180.
        Dim Months As DataTable = Bll.getStockAgingReportDtab(G1 & " and cStockCode='S1'", #3/31/2026#, "1,2", 1, True)
        Assert.Equal({15D, 40D, 35D, 180D}, {"iNum1", "iNum2", "iNum3", "iMoney"}.Select(Function(c) Col(Months, c).Single()))
    End Sub

    <Fact>
    Public Sub LedgerFlagsDropWhatTheyName()
        Dim Full As DataTable = Bll.getstocksubsidiaryReportDtab(Mine, True, True, True)
        Assert.Equal({"RG1", "RG2"}, Goods(Full))
        ' RG1's running balance: 30, +20=50, transfer -10=40, January +40=80, PL -5=75, March
        ' +15=90, then a closing row at 90.
        Assert.Equal({30D, 50D, 40D, 80D, 75D, 90D, 90D}, Col(Full, "iBalance").Take(7))
        Assert.Equal("结余", Full.Rows(6)("cKind"))
        ' With all flags False, RG2 is gone, RG1 keeps its seven rows, and there is no iPrice
        ' column.
        Dim Bare As DataTable = Bll.getstocksubsidiaryReportDtab(Mine, False, False, False)
        Assert.Equal({"RG1"}, Goods(Bare))
        Assert.Equal(7, Bare.Rows.Count)
        Assert.False(Bare.Columns.Contains("iPrice"))
    End Sub

    <Fact>
    Public Sub StatisticsCountThePeriod()
        Dim Dtab As DataTable = Bll.getINVtabDtab(Mine, "", M1, M31, True, True, True, True)
        Assert.Equal({"RG1", "RG2", "RG3"}, Goods(Dtab))
        ' RG1 opens at 30+20-10+40 = 80 before 1 March, takes in 15, issues 5 and ends at 90,
        ' worth 180.
        Assert.Equal({80D, 15D, 5D, 90D, 180D}, {"iBeginNum", "iInNum", "iOutNum", "iEndNum", "iEndMoney"}.Select(Function(c) Col(Dtab, c)(0)))
        Dim Bare As DataTable = Bll.getINVtabDtab(Mine, "", M1, M31, True, False, False, False)
        Assert.Equal({"RG1"}, Goods(Bare))
        Assert.False(Bare.Columns.Contains("iInMoney"))
        ' Grouping by cStockCode gives one row per store: 90 and 10.
        Assert.Equal({90D, 10D}, Col(Bll.getINVtabDtab(Mine, "cStockCode", M1, M31, False, False, True, True), "iEndNum"))
        Dim Stat As DataTable = Bll.getStockStatAnalysisReportDtab(G1, False, True)
        ' PA 50, TF netting to 0, AJ 55, PL -5; the total is 100, worth 200.
        Assert.Equal({50D, 0D, 55D, -5D, 100D, 200D}, {"iPANum", "iTFNum", "iAJNum", "iPLNum", "iNum", "iMoney"}.Select(Function(c) Col(Stat, c).Single()))
        ' With the first flag True, the transfer is split per store into -10 and 10.
        Assert.Equal({-10D, 10D}, Col(Bll.getStockStatAnalysisReportDtab(G1, True, False), "iTFNum"))
    End Sub

    <Fact>
    Public Sub SlowMovingAndGoodsDetail()
        Assert.Equal({"RG1", "RG2", "RG3"}, Goods(Bll.getStockPrimnessReportDtab(Mine, True, False, "I", 1, M31)))
        ' One slow row of 10 at price 2 = 20, matching RG1's 10 in S2.
        Dim Slow As DataTable = Bll.getStockPrimnessReportDtab(Mine, False, True, "", 1, M31)
        Assert.Equal({10D, 20D}, {"iNum", "iMoney"}.Select(Function(c) Col(Slow, c).Single()))
        Dim Mx As DataTable = Bll.getStockMxReportDtab(Mine, M1, True, False)
        Assert.Equal({"RG1"}, Goods(Mx))
        ' S1 opens at 80 on 1 March, drops to 75 after PL and rises to 90 after AJ; the last row,
        ' 10, is S2.
        Assert.Equal({80D, 75D, 90D, 10D}, Col(Mx, "iBalance"))
        Assert.Equal({"RG1", "RG2", "RG3"}, Goods(Bll.getStockMxReportDtab(Mine, M1, False, True)))
    End Sub
End Class
