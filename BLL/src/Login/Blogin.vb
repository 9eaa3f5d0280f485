' Forwards login, session and account queries to Dlogin. Validation, login logging, online-state
' updates and user counts each go straight to the data layer, and this class adds no checks or
' caching. Any consistency between UpdateLoginState and GetLoginUserNum therefore rests on Dlogin.
Imports Model.Login
Imports DAL.LogIn
Imports CustomCommon
Imports System.Data

Namespace Login
    Public Class Blogin

        Public Shared Function Create() As Blogin
            Return New Blogin
        End Function

        Public Function getDtab(Optional ByVal Filter As String = "") As DataTable
            Return Dlogin.Create.getDtab(Filter)
        End Function

        Public Function getds() As DataSet
            Return Dlogin.Create.getds()
        End Function

#Region "验证管理"
        ''' <summary>
        ''' 验证管理
        ''' </summary>
        Public Function Validate(ByVal UserCode As String, ByVal PwdCOde As String, ByRef ErrTxt As String) As ExecResult
            ' ErrTxt is passed by reference, so text the data layer sets on failure is returned to
            ' the caller along with the ExecResult.
            Return Dlogin.Create.Validate(UserCode, PwdCOde, ErrTxt)
        End Function
#End Region

        ''' <summary>
        ''' 获取更新路径
        ''' </summary>
        Public Function GetUpdatePath() As String
            Return Dlogin.Create.GetUpdatePath()
        End Function
#Region "用户登陆......"
        ''' <summary>
        ''' 所有用户登陆......
        ''' </summary>
        ''' <remarks>日志为“1111”</remarks>
        Public Function SaveLog(ByVal UserCode As String, ByVal UserName As String, ByVal LgBool As Boolean) As ExecResult
            ' LgBool is forwarded unchanged, so this layer does not decide what a True or False
            ' entry means.
            Return Dlogin.Create.SaveLog(UserCode, UserName, LgBool)
        End Function
#End Region

        ''' <summary>
        ''' 获取最新的用户信息
        ''' </summary>
        Public Function GetMaxUserInfo() As String
            Return Dlogin.Create.GetMaxUserInfo()
        End Function

        ''' <summary>
        ''' 更新用户在线状态
        ''' </summary>
        ''' <param name="LoginUserCode">登陆用户编号</param>
        ''' <param name="LoginState">在线状态：True=在线</param>
        Public Function UpdateLoginState(ByVal LoginUserCode As String, ByVal LoginState As Boolean) As Boolean
            Return Dlogin.Create.UpdateLoginState(LoginUserCode, LoginState)
        End Function

        ''' <summary>
        ''' 获取系统已登陆用户数
        ''' </summary>
        Public Function GetLoginUserNum() As Integer
            ' Called without parentheses, which Visual Basic allows for a parameterless function.
            ' The count is the one Dlogin computes.
            Return Dlogin.Create.GetLoginUserNum
        End Function
#Region "用户登陆....使用信息"
        ''' <summary>
        ''' 获取用户登陆使用信息
        ''' </summary>
        Public Function GetAccountDtab(ByRef ReErr As String) As DataTable
            ' ReErr comes back by reference alongside the table.
            Return Dlogin.Create.GetAccountDtab(ReErr)
        End Function
#End Region
    End Class
End Namespace
