Imports DbHelperSQL
Imports DAL.SQLHelper

Public Class SharedCoreTests
    Public Sub New()
        TestDb.Init()
    End Sub

    <Fact>
    Public Sub ReportSqlOfTheBusinessLayerRunsOnTheSchema()
        ' Only the absence of an error matters here: the report SQL must run on the schema and
        ' return no rows for an unknown buyer.
        Dim Dtab As DataTable = BLL.CDM.Buyer.BuyerInfo.Create().getReportDtab(" and BuyerCode='nobody'")
        Assert.Equal(0, Dtab.Rows.Count)
    End Sub

    <Fact>
    Public Sub NamedQueryTakesValuesAsParametersAndFiltersAsText()
        ' The stored query binds the second argument to @p0. The third argument is spliced in as
        ' text where {1} stands.
        DbHelper.Execute("insert into SysMessageSql values ('TestLog', 'select * from SysLog where FunCode=@p0 {1} order by LogID')")
        CommonDAO.InsertLogData("a'b", sysFun.bOSO00_I, sysOper.soInsert, OperResult.success)
        CommonDAO.InsertLogData("c", sysFun.bOSO00_I, sysOper.soInsert, OperResult.success)
        Dim Dtab As DataTable = SqlComClass.MessageSqlDataTable("TestLog", "bOSO00_I", " and FieldValue<>'c'")
        ' The filter drops "c", so the last row by LogID is the value with the quote. That value
        ' comes back intact.
        Assert.Equal("a'b", Dtab.Rows.Cast(Of DataRow).Last()("FieldValue"))
        Assert.DoesNotContain(Dtab.Rows.Cast(Of DataRow), Function(r) CStr(r("FieldValue")) = "c")
    End Sub

    <Fact>
    Public Sub OperationListRunsInOneTransaction()
        Dim List As New DbOperationList
        ' This insert would succeed on its own. The failing next statement makes ExecuteList roll
        ' it back, which is why the count stays 0.
        List.Add("insert into SysLog (FieldValue) values (@p0)", "kept only with the next")
        List.Add("insert into NoSuchTable values (1)")
        Dim ReErr As String = ""
        Assert.False(DbHelper.ExecuteList(List, ReErr))
        Assert.NotEmpty(ReErr)
        Assert.Equal(0L, CLng(DbHelper.ExecuteScalar("select count(*) from SysLog where FieldValue=@p0", "kept only with the next")))
    End Sub
End Class
