Imports DbHelperSQL
Namespace LogIn
    ''' <summary>
    ''' The users (SysUser) and their login log (SysLoginLog).
    ''' </summary>
    Public Class Dlogin
        Public Shared Function Create() As Dlogin
            Return New Dlogin
        End Function

        Private Const UserSql As String = "select UserCode, UserName, LoginState from SysUser where 1=1 "

        Public Function getDtab(ByVal Filter As String) As DataTable
            Return DbHelper.Query(UserSql & Filter & " order by UserCode")
        End Function

        Public Function getds() As DataSet
            Return DbHelper.QueryDataSet(UserSql & " order by UserCode")
        End Function

#Region "验证管理"
        ''' <summary>
        ''' Succeed when the user exists and the password is his; otherwise Fail with the reason in ErrTxt.
        ''' </summary>
        Public Function Validate(ByVal UserCode As String, ByVal PwdCode As String, ByRef ErrTxt As String) As ExecResult
            Dim Pwd As Object = DbHelper.ExecuteScalar("select PwdCode from SysUser where UserCode=@p0", UserCode)
            If Pwd Is Nothing Then
                ErrTxt = "用户 " & UserCode & " 不存在！"
            ElseIf CStr(Pwd) <> If(PwdCode, "") Then
                ErrTxt = "密码错误！"
            Else
                Return ExecResult.Succeed
            End If
            Return ExecResult.Fail
        End Function
#End Region

        Public Function GetUpdatePath() As String
            Return CStr(DbHelper.ExecuteScalar("select UpdatePath from SysBasicSetting"))
        End Function

        ''' <summary>
        ''' A row of the login log: LgBool True for a login, False for a logout.
        ''' </summary>
        Public Function SaveLog(ByVal UserCode As String, ByVal UserName As String, ByVal LgBool As Boolean) As ExecResult
            Return If(DbHelper.Execute("insert into SysLoginLog (UserCode, UserName, LgBool, LgTime) values (@p0, @p1, @p2, now())", UserCode, UserName, LgBool) = 1, ExecResult.Succeed, ExecResult.Fail)
        End Function

        ''' <summary>
        ''' The code of the newest user (the highest code).
        ''' </summary>
        Public Function GetMaxUserInfo() As String
            Return CStr(DbHelper.ExecuteScalar("select max(UserCode) from SysUser"))
        End Function

        ''' <summary>
        ''' True when the user's row was set online (LoginState True) or offline.
        ''' </summary>
        Public Function UpdateLoginState(ByVal LoginUserCode As String, ByVal LoginState As Boolean) As Boolean
            Return DbHelper.Execute("update SysUser set LoginState=@p0 where UserCode=@p1", LoginState, LoginUserCode) > 0
        End Function

        Public Function GetLoginUserNum() As Integer
            Return CInt(DbHelper.ExecuteScalar("select count(*) from SysUser where LoginState"))
        End Function

        ''' <summary>
        ''' The login log, newest first; Nothing with the error in ReErr on failure.
        ''' </summary>
        Public Function GetAccountDtab(ByRef ReErr As String) As DataTable
            Try
                Return DbHelper.Query("select * from SysLoginLog order by LogID desc")
            Catch ex As Exception
                ReErr = ex.Message
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
