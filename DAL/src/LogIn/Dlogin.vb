Namespace LogIn
    Public Class Dlogin
        Public Shared Function Create() As Dlogin
            Return New Dlogin
        End Function
        Public Function GetAccountDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function GetLoginUserNum(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function GetMaxUserInfo(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function GetUpdatePath(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function SaveLog(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function UpdateLoginState(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function Validate(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function getDtab(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function getds(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
    End Class
End Namespace
