Imports DbHelperSQL
Imports BLL.INV

Public Class InvReportTests
    Private ReadOnly Bll As Report = Report.Create()
    Private Const G1 As String = "cGoodsCode='RT-G1'"
    Private Const Mine As String = "cGoodsCode like 'RT-%'"

    ''' <summary>
    ''' RT-G1 in S1: PA 50 (Jan 10) and 40 (Mar 1), TF -30, PL -5, AJ +15, 70 in stock; RT-G2: PA 5 and PL 5,
    ''' none left; RT-G3: a stock row of 0 and no movement. Lines of the documents' kinds not yet in
    ''' the schema go into tables of the columns the reports read.
    ''' </summary>
    Private Shared ReadOnly Data As New Lazy(Of Boolean)(
        Function()
            Dim Docs = {({"PA", "01", "03"}), ({"TF", "01", "03"}), ({"AJ", "01", "02"}), ({"CS", "01", "03"})}
            For Each d In Docs
                DbHelper.Execute(String.Format("create table if not exists INV{0} (c{0}{1} text, c{0}{2} text, d{0}06 date, cGoodsCode text, cStockCode text, iNum numeric, iPrice numeric, iState int)", d(0), d(1), d(2)))
            Next
            DbHelper.Execute("insert into INVPA values ('PA','PA-1','2026-01-10','RT-G1','S1',50,2,1),('PA','PA-2','2026-03-01','RT-G1','S1',40,4,1),('PA','PA-3','2026-03-02','RT-G1','S1',99,1,0)," &
                "('PA','PA-4','2026-01-05','RT-G2','S1',5,1,1); insert into INVTF values ('TF','TF-1','2026-03-10','RT-G1','S1',30,5,1);" &
                "insert into INVPL values ('PL','PL-1','2026-03-15','RT-G1','S1',5,5,1),('PL','PL-2','2026-01-06','RT-G2','S1',5,1,1);" &
                "insert into INVAJ values ('AJ','AJ-1','2026-03-20','RT-G1','S1',15,0,1); insert into INVCS values ('CS','CS-1','2026-03-20','RT-G1','S1',70,0,1);" &
                "insert into INV_Stock values ('RT-G1','S1',70),('RT-G2','S1',0),('RT-G3','S1',0)")
            Return True
        End Function)

    Public Sub New()
        TestDb.Init()
        Dim Done As Boolean = Data.Value
    End Sub

    Private Shared Function Col(ByVal Dtab As DataTable, ByVal Name As String) As Decimal()
        Return Dtab.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(Name))).ToArray()
    End Function

    Private Shared Function Goods(ByVal Dtab As DataTable) As String()
        Return Dtab.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("cGoodsCode"))).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub DocumentDetailsAddUpToSummaries()
        Assert.Equal({50D, 40D}, Col(Bll.getINVPADReportDtab(G1), "iNum"))
        Assert.Equal({90D}, Col(Bll.getINVPASReportDtab(G1), "iNum"))
        Assert.Equal(Col(Bll.getINVAJDReportDtab(Mine), "iNum").Sum(), Col(Bll.getINVAJSReportDtab(Mine), "iNum").Sum())
        Assert.Equal({30D, 70D, 5D}, {Bll.getINVTFDReportDtab(G1), Bll.getINVCSDReportDtab(G1), Bll.getINVPLDReportDtab(G1)}.Select(Function(t) Col(t, "iNum").Single()))
    End Sub

    <Fact>
    Public Sub AgeingPutsStockInItsBand()
        Assert.Equal({70D}, Col(Bll.getDWHstockDtab(G1), "iNum"))
        Dim Dtab As DataTable = Bll.getStockAgingReportDtab(Mine, #3/31/2026#, "30,60", 0, False)
        Assert.Equal({"RT-G1"}, Goods(Dtab))
        Assert.Equal({70D, 55D, 0D, 15D}, {"iNum", "iNum1", "iNum2", "iNum3"}.Select(Function(c) Col(Dtab, c).Single()))
        Assert.False(Dtab.Columns.Contains("iMoney"))
        Dim Months As DataTable = Bll.getStockAgingReportDtab(G1, #3/31/2026#, "1,2", 1, True)
        Assert.Equal({55D, 15D, 0D, 173D}, {"iNum1", "iNum2", "iNum3", "iMoney"}.Select(Function(c) Math.Round(Col(Months, c).Single())))
    End Sub

    <Fact>
    Public Sub LedgerFlagsDropWhatTheyName()
        Dim Full As DataTable = Bll.getstocksubsidiaryReportDtab(Mine, True, True, True)
        Assert.Equal({"RT-G1", "RT-G2"}, Goods(Full))
        Assert.Equal({50D, 90D, 60D, 55D, 70D, 70D}, Col(Full, "iBalance").Take(6))
        Assert.Equal("结余", Full.Rows(5)("cKind"))
        Dim Bare As DataTable = Bll.getstocksubsidiaryReportDtab(Mine, False, False, False)
        Assert.Equal({"RT-G1"}, Goods(Bare))
        Assert.Equal(5, Bare.Rows.Count)
        Assert.False(Bare.Columns.Contains("iPrice"))
    End Sub

    <Fact>
    Public Sub StatisticsCountThePeriod()
        Dim Dtab As DataTable = Bll.getINVtabDtab(Mine, "", "2026-03-01", "2026-03-31", True, True, True, True)
        Assert.Equal({"RT-G1", "RT-G2", "RT-G3"}, Goods(Dtab))
        Assert.Equal({50D, 55D, 35D, 70D}, {"iBeginNum", "iInNum", "iOutNum", "iEndNum"}.Select(Function(c) Col(Dtab, c)(0)))
        Dim Bare As DataTable = Bll.getINVtabDtab(Mine, "cStockCode", "2026-03-01", "2026-03-31", False, False, False, False)
        Assert.Equal({5D}, Col(Bare, "iOutNum"))
        Assert.False(Bare.Columns.Contains("iInMoney"))
        Dim Stat As DataTable = Bll.getStockStatAnalysisReportDtab(G1, False, True)
        Assert.Equal({90D, -30D, 15D, -5D, 70D, 85D}, {"iPANum", "iTFNum", "iAJNum", "iPLNum", "iNum", "iMoney"}.Select(Function(c) Col(Stat, c).Single()))
    End Sub

    <Fact>
    Public Sub SlowMovingAndGoodsDetail()
        Assert.Equal({"RT-G2", "RT-G3"}, Goods(Bll.getStockPrimnessReportDtab(Mine, True, False, "I", 1, "2026-03-31")))
        Assert.Empty(Goods(Bll.getStockPrimnessReportDtab(Mine, False, True, "", 1, "2026-03-31")))
        Dim Mx As DataTable = Bll.getStockMxReportDtab(Mine, "2026-03-01", True, False)
        Assert.Equal({"RT-G1"}, Goods(Mx))
        Assert.Equal({50D, 90D, 60D, 55D, 70D}, Col(Mx, "iBalance"))
        Assert.Equal({"RT-G1", "RT-G2", "RT-G3"}, Goods(Bll.getStockMxReportDtab(Mine, "2026-03-01", False, True)))
    End Sub
End Class
