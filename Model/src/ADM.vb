Imports CustomCommon
Namespace ADM.Worktable
    ''' <summary>
    ''' Plain property holders; ModelLoader can fill each property from the column of the same name.
    ''' </summary>
    Public Class WorkMsgInfo
        Public Property MsgCode As String
        Public Property UserCode As String
        Public Property MsgText As String
        ''' <summary>
        ''' Nullable, so ModelLoader converts to the underlying Date type, and a DBNull column
        ''' leaves it Nothing.
        ''' </summary>
        Public Property SendTime As Date?
        Public Property ReadBool As Boolean
    End Class
    Public Class WorkOrderInfo
        Public Property OrderCode As String
        Public Property UserCode As String
        Public Property OrderText As String
        Public Property State As String
    End Class
    Public Class WorkParameterInfo
        Public Property UserCode As String
        Public Property RefreshTime As Integer
        Public Property ShowMsgBool As Boolean
    End Class
    Public Class WorkReportModulInfo
        Public Property UserCode As String
        Public Property ReportBool As Boolean
        Public Property ModulCode As String
        Public Property ModulName As String
    End Class
End Namespace
Namespace ADM.LevelCheck
    ''' <summary>
    ''' Has no properties, so ModelLoader.Load gives an empty instance whatever the row holds.
    ''' </summary>
    Public Class LevelCheckInfo
    End Class
End Namespace
