Imports DbHelperSQL
Imports Model.ARP.GatherAccount

Public Class ArpTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so TestDb.Init runs before every test.
    ''' </summary>
    Public Sub New()
        TestDb.Init()
    End Sub

    ''' <summary>
    ''' Counts SysLog rows for one function code whose FieldValue contains Value anywhere, because
    ''' LIKE wraps it in % on both sides. A short prefix such as T4 therefore matches every logged
    ''' sort that starts with it.
    ''' </summary>
    Private Shared Function Logs(ByVal Fun As String, ByVal Value As String) As Long
        Return CLng(DbHelper.ExecuteScalar("select count(*) from SysLog where FunCode=@p0 and FieldValue like @p1", Fun, "%" & Value & "%"))
    End Function

    ''' <summary>
    ''' Inserts a receipt with one detail line and one LC line. It fails the test at once if insert
    ''' returns False, using ReErr as the assertion message, and later tests read the rows it
    ''' leaves.
    ''' </summary>
    Private Shared Function NewReceipt(ByVal Sort As String, ByVal Code As String) As GatherAccountInfo
        Dim Info As New GatherAccountInfo With {.OrderSort = Sort, .OrderCode = Code, .OrderDate = #12/5/2026#, .BuyerCode = "B1"}
        Info.Details.Add(New GatherAccountDetailsInfo With {.OrderItem = 1, .UnitPrice = 2.5D, .ContactNumMain = 4D, .UnitPriceMain = 7D})
        Info.LCs.Add(New ARPLCInfo With {.OrderSort = "XS", .OrderCode = "XS-1", .MoneyCode = "RMB", .AccountType = "AR"})
        Dim ReErr As String = ""
        Assert.True(BLL.ARP.GatherAccount.GatherAccountInfo.Create().insert(Info, ReErr), ReErr)
        Return Info
    End Function

    <Fact>
    Public Sub OrderSortsAreKeptLoggedAndListed()
        Dim Sorts As BLL.ARP.OrderSort = BLL.ARP.OrderSort.Create()
        Assert.True(Sorts.insert(New Model.ARP.OrderSort With {.OrderSort = "T4A", .OrderSortName = "a"}))
        Assert.True(Sorts.insert(New Model.ARP.OrderSort With {.OrderSort = "T4B", .OrderSortName = "b"}))
        Assert.True(Sorts.update(New Model.ARP.OrderSort With {.OrderSort = "T4B", .OrderSortName = "b2"}))
        ' Inserting a sort that already exists must return False, and the name set by the update
        ' must stay as it is.
        Assert.False(Sorts.insert(New Model.ARP.OrderSort With {.OrderSort = "T4B", .OrderSortName = "taken"}))
        Assert.Equal("b2", Sorts.getOrderSortInfoCollection(" and OrderSort like 'T4%'").Last().OrderSortName)
        Assert.True(Sorts.delete("T4A"))
        ' A second delete of the same sort is expected to return False once the row is gone.
        Assert.False(Sorts.delete("T4A"))
        Assert.Equal({"T4B"}, Sorts.getOrderSortInfoCollection(" and OrderSort like 'T4%'").Select(Function(o) o.OrderSort))
        Assert.Null(DbHelper.ExecuteScalar("select FunName from ARP_OrderSortFun where OrderSort='T4A'"))
        Assert.Equal("b2", DbHelper.ExecuteScalar("select FunName from ARP_OrderSortFun where OrderSort='T4B'"))
        ' The first count is 2 because T4 matches both inserted sorts; there is also one update
        ' and one delete. The refused insert and the refused delete add no log rows.
        Assert.Equal({2L, 1L, 1L}, {Logs("bOSO00_I", "T4"), Logs("bOSO00_U", "T4B"), Logs("bOSO00_D", "T4A")})
    End Sub

    <Fact>
    Public Sub ReceiptsAreSavedCheckedAndDeleted()
        Dim Receipts As BLL.ARP.GatherAccount.GatherAccountInfo = BLL.ARP.GatherAccount.GatherAccountInfo.Create()
        Dim Code As String = Receipts.getNewOrderCode("TR", #12/5/2026#)
        ' The first code for a sort and month ends in serial 0001.
        Assert.Equal("TR-202612-0001", Code)
        Dim Info As GatherAccountInfo = NewReceipt("TR", Code)
        Dim ReErr As String = ""
        ' Inserting the same sort and code again must fail, and ReErr must carry the duplicate
        ' message.
        Assert.False(Receipts.insert(Info, ReErr))
        Assert.Contains("已存在", ReErr)

        Info.BuyerCode = "B2"
        Info.Details.Add(New GatherAccountDetailsInfo With {.OrderItem = 2, .UnitPrice = 1D})
        Assert.True(Receipts.update("TR", Code, Info, ReErr), ReErr)
        Dim Got As GatherAccountInfo = Receipts.getInfo("TR", Code)
        Assert.Equal({"B2", "9"}, {Got.BuyerCode, Got.OrderType.ToString()})
        ' The update must keep both detail lines in OrderItem order and still hold the single LC
        ' line from the insert.
        Assert.Equal({1, 2}, Got.Details.Select(Function(d) d.OrderItem))
        Assert.Equal("XS-1", Got.LCs.Single().OrderCode)
        Assert.Single(Receipts.getInfoCollection(" and OrderSort='TR'"))
        Assert.Equal(2, Receipts.getDSInfoCollection(" and OrderSort='TR'").Count)
        Assert.Single(Receipts.getHXInfoCollection(" and GahterAccountCode='" & Code & "'"))

        ' Once the receipt is checked, delete is refused with the checked message.
        ' UpdateUnGetAccountPrice with False reverses the check, and only after that does delete
        ' succeed, removing the header and its details.
        Assert.True(Receipts.UpdateCheckSalState("TR", Code, "U1", "AR", "2026-12-06", "", ReErr))
        Assert.Equal("U1", Receipts.getInfo("TR", Code).CheckPsn)
        Assert.False(Receipts.delete("TR", Code, ReErr))
        Assert.Contains("已审核", ReErr)
        Assert.True(Receipts.UpdateUnGetAccountPrice("TR", Code, False, "AR", ReErr))
        Assert.True(Receipts.delete("TR", Code, ReErr), ReErr)
        Assert.Null(Receipts.getInfo("TR", Code))
        Assert.Empty(Receipts.getDSInfoCollection(" and OrderSort='TR'"))
        ' Each of the five steps (insert, update, check, uncheck, delete) logs exactly once, so
        ' the refused insert and the refused delete add nothing.
        Assert.Equal({1L, 1L, 1L, 1L, 1L}, {Logs("bCDM6150_I", Code), Logs("bCDM6150_U", Code), Logs("bARP6150_C", Code), Logs("bARP6150_UC", Code), Logs("bCDM6150_D", Code)})
    End Sub

    <Fact>
    Public Sub SerialRollsOverPerSortAndMonth()
        Dim Receipts As BLL.ARP.GatherAccount.GatherAccountInfo = BLL.ARP.GatherAccount.GatherAccountInfo.Create()
        NewReceipt("TN", Receipts.getNewOrderCode("TN", #12/5/2026#))
        NewReceipt("TN", Receipts.getNewOrderCode("TN", #12/9/2026#))
        ' Two receipts already saved that month make the next serial 0003, whichever day of the
        ' month is passed.
        Assert.Equal("TN-202612-0003", Receipts.getNewOrderCode("TN", #12/31/2026#))
        ' A new month restarts at 0001, and so does another sort in the same month, so the serial
        ' is counted per sort and month.
        Assert.Equal("TN-202701-0001", Receipts.getNewOrderCode("TN", #1/1/2027#))
        Assert.Equal("TM-202612-0001", Receipts.getNewOrderCode("TM", #12/5/2026#))
        ' Without a date, getNewOrderCode uses the current month.
        Assert.Equal("TP-" & Now.ToString("yyyyMM") & "-0001", Receipts.getNewOrderCode("TP"))
    End Sub

    <Fact>
    Public Sub QuotesInCodesStayInsideTheSqlLiterals()
        Dim Receipts As BLL.ARP.GatherAccount.GatherAccountInfo = BLL.ARP.GatherAccount.GatherAccountInfo.Create()
        NewReceipt("TQ", "TQ-'1")
        ' A code containing a quote must match exactly its own row. A code built to widen the
        ' WHERE clause must match none, which shows the quote stays inside the literal.
        Assert.Equal(1, Receipts.ReYsDtab("TQ-'1", "RMB", "AR").Rows.Count)
        Assert.Equal(0, Receipts.ReYsDtab("TQ-'1' or ''='", "RMB", "AR").Rows.Count)
        Dim Ds As DataSet = Receipts.getReportDSet("TQ", "TQ-'1", "AR")
        ' Each of the three report tables must hold exactly one row for this receipt.
        Assert.Equal({1, 1, 1}, Ds.Tables.Cast(Of DataTable).Select(Function(t) t.Rows.Count))
    End Sub

    <Fact>
    Public Sub DollarSettingChangesUnitPriceMainOnly()
        Dim Receipts As BLL.ARP.GatherAccount.GatherAccountInfo = BLL.ARP.GatherAccount.GatherAccountInfo.Create()
        NewReceipt("TD", "TD-1")
        Dim Plain As DataTable = Receipts.getReportDSet("TD", "TD-1", "AR").Tables(0)
        ' SystemExchangeToDollarBool is shared state. The Finally block resets it so that a
        ' failing query cannot leave the setting on for other tests.
        svrClass.SystemExchangeToDollarBool = True
        Dim Dollar As DataTable
        Try
            Dollar = Receipts.getReportDSet("TD", "TD-1", "AR").Tables(0)
        Finally
            svrClass.SystemExchangeToDollarBool = False
        End Try
        ' UnitPriceMain reads 7 with the setting off and 10 with it on.
        Assert.Equal({7D, 10D}, {CDec(Plain.Rows(0)("UnitPriceMain")), CDec(Dollar.Rows(0)("UnitPriceMain"))})
        For Each Col As DataColumn In Plain.Columns
            ' Every other column must hold the same value in both tables.
            If Col.ColumnName <> "unitpricemain" Then Assert.Equal(Plain.Rows(0)(Col.ColumnName), Dollar.Rows(0)(Col.ColumnName))
        Next
    End Sub
End Class
