Namespace ADM.Worktable
    Public Class WorkMsgInfo
        Public Shared Function Create() As WorkMsgInfo
            Return New WorkMsgInfo
        End Function
        Public Function Delete(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function UpdateReadState(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function UpdateSendTime(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
    End Class
    Public Class WorkOrderInfo
        Public Shared Function Create() As WorkOrderInfo
            Return New WorkOrderInfo
        End Function
        Public Function Insert(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
    End Class
    Public Class WorkParameterInfo
        Public Shared Function Create() As WorkParameterInfo
            Return New WorkParameterInfo
        End Function
        Public Function LoadInfo(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
    End Class
    Public Class WorkReportModulInfo
        Public Shared Function Create() As WorkReportModulInfo
            Return New WorkReportModulInfo
        End Function
        Public Function LoadInfoCollection(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
        Public Function Update(ParamArray Args As Object()) As Object
            Throw New NotImplementedException("Login and the ADM worktable work against the database")
        End Function
    End Class
End Namespace
