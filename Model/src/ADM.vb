Imports CustomCommon
Namespace ADM.Worktable
    Public Class WorkMsgInfo
    End Class
    Public Class WorkOrderInfo
    End Class
    Public Class WorkParameterInfo
    End Class
    Public Class WorkReportModulInfo
    End Class
End Namespace
Namespace ADM.LevelCheck
    Public Class LevelCheckInfo
    End Class
End Namespace
