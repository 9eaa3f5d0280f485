Imports DbHelperSQL
Imports BLL.Login
Imports W = Model.ADM.Worktable

''' <summary>
''' The constructor runs before every test in the class. It seeds user zzlt1 with password pw1. The
''' conflict clause turns the insert into a no-op when the row already exists, so building a new
''' instance for each test never fails on a duplicate key.
''' </summary>
Public Class LoginTests
    Public Sub New()
        TestDb.Init()
        DbHelper.Execute("insert into SysUser (UserCode, UserName, PwdCode) values ('zzlt1', 'Login Test', 'pw1') on conflict do nothing")
    End Sub

    <Fact>
    Public Sub ValidateTellsUnknownUserAndWrongPassword()
        ' ErrTxt receives the failure text. The checks show two things: a wrong password gives a
        ' message containing the password word, and an unknown user gives a message naming the
        ' rejected user code.
        Dim ErrTxt As String = ""
        Assert.Equal(ExecResult.Succeed, Blogin.Create().Validate("zzlt1", "pw1", ErrTxt))
        Assert.Equal(ExecResult.Fail, Blogin.Create().Validate("zzlt1", "bad", ErrTxt))
        Assert.Contains("密码", ErrTxt)
        Assert.Equal(ExecResult.Fail, Blogin.Create().Validate("zzltnobody", "pw1", ErrTxt))
        Assert.Contains("zzltnobody", ErrTxt)
    End Sub

    <Fact>
    Public Sub UsersNewestUserAndUpdatePathAreRead()
        ' This statement has no where clause, so it sets UpdatePath on every SysBasicSetting row.
        ' That gives GetUpdatePath a known value to return.
        DbHelper.Execute("update SysBasicSetting set UpdatePath=@p0", "\\srv\update")
        Dim B As Blogin = Blogin.Create()
        ' getDtab takes a filter fragment that starts with " and". The fragment is appended to the
        ' query's own condition, so it narrows the result to the seeded user.
        Assert.Equal("Login Test", B.getDtab(" and UserCode='zzlt1'").Rows(0)("UserName"))
        ' getds returns a DataSet whose first table lists users. The check only needs zzlt1 to be
        ' among them.
        Assert.Contains(B.getds().Tables(0).Rows.Cast(Of DataRow), Function(r) CStr(r("UserCode")) = "zzlt1")
        ' The seeded user is expected back. No other test may add a user that GetMaxUserInfo would
        ' pick ahead of zzlt1.
        Assert.Equal("zzlt1", B.GetMaxUserInfo())
        Assert.Equal("\\srv\update", B.GetUpdatePath())
    End Sub

    <Fact>
    Public Sub LoginUserNumFollowsLoginState()
        Dim B As Blogin = Blogin.Create()
        ' The count is taken relative to its value before the test, so other users' login state
        ' does not matter. For example, 2 becomes 3 after logging in, then 2 again after logging
        ' out.
        Dim Before As Integer = B.GetLoginUserNum()
        Assert.True(B.UpdateLoginState("zzlt1", True))
        Assert.Equal(Before + 1, B.GetLoginUserNum())
        Assert.True(B.UpdateLoginState("zzlt1", False))
        Assert.Equal(Before, B.GetLoginUserNum())
        ' For a user code with no row, UpdateLoginState returns False.
        Assert.False(B.UpdateLoginState("zzltnobody", True))
    End Sub

    <Fact>
    Public Sub SaveLogRowsShowInAccountTable()
        Dim B As Blogin = Blogin.Create()
        ' Two log rows are written for the same user, first with True and then with False.
        Assert.Equal(ExecResult.Succeed, B.SaveLog("zzlt1", "Login Test", True))
        Assert.Equal(ExecResult.Succeed, B.SaveLog("zzlt1", "Login Test", False))
        Dim ReErr As String = ""
        ' Only this user's rows are kept, in the order GetAccountDtab returns them.
        Dim Rows = B.GetAccountDtab(ReErr).Rows.Cast(Of DataRow).Where(Function(r) CStr(r("UserCode")) = "zzlt1").ToList()
        Assert.Equal("", ReErr)
        ' Expecting False before True means the later SaveLog row comes first in the account
        ' table.
        Assert.Equal({False, True}, Rows.Take(2).Select(Function(r) CBool(r("LgBool"))))
    End Sub
End Class

''' <summary>
''' These tests use user codes zzadm and zzadm2 as plain strings and seed no users. Each test keys
''' its rows by distinct codes so the counts stay apart.
''' </summary>
Public Class AdmTests
    Public Sub New()
        TestDb.Init()
    End Sub

    ''' <summary>
    ''' Msg builds a message whose text is derived from its code, so a read-back can be matched to
    ''' what was inserted. The user defaults to zzadm.
    ''' </summary>
    Private Shared Function Msg(ByVal Code As String, Optional ByVal User As String = "zzadm") As W.WorkMsgInfo
        Return New W.WorkMsgInfo With {.MsgCode = Code, .UserCode = User, .MsgText = "text " & Code}
    End Function

    <Fact>
    Public Sub MessagesAreInsertedListedAndDeleted()
        Dim B = BLL.ADM.Worktable.WorkMsgInfo.Create()
        Assert.Equal(ExecResult.Succeed, B.insert(Msg("zzm1")))
        ' This insert overload takes a collection. Its two rows plus the single one make the total
        ' of 3 that getInfo counts for zzadm.
        Assert.Equal(ExecResult.Succeed, B.insert(New ObjectCollection(Of W.WorkMsgInfo) From {Msg("zzm2"), Msg("zzm3")}))
        Assert.Equal(3, B.getInfo("zzadm").Count)
        Assert.Equal("text zzm2", B.getInfo("zzadm", " and MsgCode='zzm2'").Single().MsgText)
        Assert.Equal(ExecResult.Succeed, B.Delete("zzm3"))
        ' Deleting a code that is already gone returns Fail rather than Succeed.
        Assert.Equal(ExecResult.Fail, B.Delete("zzm3"))
        Assert.Equal(2, B.getInfo("zzadm").Count)
    End Sub

    <Fact>
    Public Sub ReadMessageStaysReadWhenSent()
        Dim B = BLL.ADM.Worktable.WorkMsgInfo.Create()
        ' Using zzadm2 keeps zzadm's count at 3 in the other test and lets Single find exactly
        ' this message.
        B.insert(Msg("zzm4", "zzadm2"))
        Assert.Equal(ExecResult.Succeed, B.UpdateReadState(True, "zzm4"))
        ' The send time is passed as text and read back as a Date.
        Assert.Equal(ExecResult.Succeed, B.UpdateSendTime("2026-01-02 03:04:05", "zzm4"))
        Dim Info As W.WorkMsgInfo = B.getInfo("zzadm2").Single()
        Assert.True(Info.ReadBool)
        Assert.Equal(New Date(2026, 1, 2, 3, 4, 5), Info.SendTime.Value)
        B.UpdateReadState(False, "zzm4")
        ' After the read flag is cleared, the " and ReadBool" filter matches nothing.
        Assert.Empty(B.getInfo("zzadm2", " and ReadBool"))
    End Sub

    <Fact>
    Public Sub WorkOrdersAreListedByState()
        Dim B = BLL.ADM.Worktable.WorkOrderInfo.Create()
        Assert.Equal(ExecResult.Succeed, B.insert(New W.WorkOrderInfo With {.OrderCode = "zzo1", .UserCode = "zzadm", .State = "0"}))
        B.insert(New W.WorkOrderInfo With {.OrderCode = "zzo2", .UserCode = "zzadm", .State = "1"})
        Assert.Equal({"zzo1", "zzo2"}, B.getInfo("zzadm").Select(Function(o) o.OrderCode))
        ' The second argument filters by State, so only zzo2, with state "1", is returned.
        Assert.Equal("zzo2", B.getInfo("zzadm", "1").Single().OrderCode)
        ' The extra filter is combined with the state filter. zzo1 fails the state test, so the
        ' result is empty.
        Assert.Empty(B.getInfo("zzadm", "1", " and OrderCode='zzo1'"))
    End Sub

    <Fact>
    Public Sub ParametersAreReadAndUpdated()
        ' Values are positional: user code, refresh time, then the show-message flag.
        DbHelper.Execute("insert into ADM_WorkParameter values ('zzadm', 5, true)")
        Dim B = BLL.ADM.Worktable.WorkParameterInfo.Create()
        Dim P As W.WorkParameterInfo = B.getInfo("zzadm")
        Assert.Equal(5, P.RefreshTime)
        P.RefreshTime = 9
        P.ShowMsgBool = False
        Assert.Equal(ExecResult.Succeed, B.Update(P))
        Assert.Equal(9, B.getInfo("zzadm").RefreshTime)
        Assert.False(B.getInfo("zzadm").ShowMsgBool)
        ' An unknown user yields Nothing rather than an exception.
        Assert.Null(B.getInfo("zzadmnobody"))
    End Sub

    <Fact>
    Public Sub ReportModulSetIsReplaced()
        Dim B = BLL.ADM.Worktable.WorkReportModulInfo.Create()
        Dim Set1 As New ObjectCollection(Of W.WorkReportModulInfo) From {New W.WorkReportModulInfo With {.ModulCode = "r1"}, New W.WorkReportModulInfo With {.ModulCode = "r2"}}
        Assert.Equal(ExecResult.Succeed, B.Update("zzadm", True, Set1))
        Assert.Equal(2, B.getInfo("zzadm", True).Count)
        ' Update replaces the whole set for this user and flag. Afterwards only r3 remains.
        B.Update("zzadm", True, New ObjectCollection(Of W.WorkReportModulInfo) From {New W.WorkReportModulInfo With {.ModulCode = "r3"}})
        Assert.Equal({"r3"}, B.getInfo("zzadm", True).Select(Function(m) m.ModulCode))
        ' Sets are kept per flag, so the False set stays empty.
        Assert.Empty(B.getInfo("zzadm", False))
    End Sub
End Class
