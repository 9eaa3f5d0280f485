Imports DbHelperSQL
Imports Info = Model.ADM.Worktable
Namespace ADM.Worktable
    ''' <summary>
    ''' What the worktable classes share: Succeed when the commands ran in one transaction and
    ''' touched a row, Fail otherwise.
    ''' </summary>
    Friend Module WorktableDb
        ''' <summary>
        ''' Sums the rows every command touched, so two updates touching 0 and 1 rows give 1 and
        ''' Succeed; an exception rolls the whole transaction back and becomes Fail, and its message
        ''' is not kept.
        ''' </summary>
        Friend Function Run(ByVal List As DbOperationList) As ExecResult
            Try
                Return If(DbHelper.ExecuteList(List) > 0, ExecResult.Succeed, ExecResult.Fail)
            Catch ex As Exception
                Return ExecResult.Fail
            End Try
        End Function

        Friend Function Run(ByVal Sql As String, ByVal ParamArray Values As Object()) As ExecResult
            Return Run(New DbOperationList From {New DbOperation(Sql, Values)})
        End Function

        ''' <summary>
        ''' Each item becomes one INSERT of only the columns the table and the item share; an empty
        ''' Items gives an empty list, zero rows and so Fail.
        ''' </summary>
        Friend Function Inserts(Of T)(ByVal Table As String, ByVal Items As IEnumerable(Of T)) As ExecResult
            Dim List As New DbOperationList
            List.AddRange(Items.Select(Function(i) DbHelper.InsertOperation(Table, i)))
            Return Run(List)
        End Function
    End Module

    Public Class WorkMsgInfo
        Public Shared Function Create() As WorkMsgInfo
            Return New WorkMsgInfo
        End Function

        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Info.WorkMsgInfo)
            Return ModelLoader.LoadCollection(Of Info.WorkMsgInfo)(Dtab)
        End Function

        ''' <summary>
        ''' Fail when no message has MsgCode, as well as on a database error.
        ''' </summary>
        Public Function UpdateReadState(ByVal ReadBool As Boolean, ByVal MsgCode As String) As ExecResult
            Return Run("update ADM_WorkMsg set ReadBool=@p0 where MsgCode=@p1", ReadBool, MsgCode)
        End Function

        Public Function UpdateSendTime(ByVal SendTime As String, ByVal MsgCode As String) As ExecResult
            ' PostgreSQL casts the SendTime text to a timestamp; text it cannot read throws inside
            ' Run and comes back as Fail.
            Return Run("update ADM_WorkMsg set SendTime=cast(@p0 as timestamp) where MsgCode=@p1", SendTime, MsgCode)
        End Function

        Public Function Insert(ByVal os As Info.WorkMsgInfo) As ExecResult
            Return Inserts("ADM_WorkMsg", {os})
        End Function

        Public Function Insert(ByVal os As ObjectCollection(Of Info.WorkMsgInfo)) As ExecResult
            Return Inserts("ADM_WorkMsg", os)
        End Function

        ''' <summary>
        ''' Fail when no row had MsgCode, so deleting twice fails the second time.
        ''' </summary>
        Public Function Delete(ByVal MsgCode As String) As ExecResult
            Return Run("delete from ADM_WorkMsg where MsgCode=@p0", MsgCode)
        End Function
    End Class

    Public Class WorkOrderInfo
        Public Shared Function Create() As WorkOrderInfo
            Return New WorkOrderInfo
        End Function

        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Info.WorkOrderInfo)
            Return ModelLoader.LoadCollection(Of Info.WorkOrderInfo)(Dtab)
        End Function

        Public Function Insert(ByVal os As Info.WorkOrderInfo) As ExecResult
            Return Inserts("ADM_WorkOrder", {os})
        End Function
    End Class

    Public Class WorkParameterInfo
        Public Shared Function Create() As WorkParameterInfo
            Return New WorkParameterInfo
        End Function

        ''' <summary>
        ''' The first row's parameters, or Nothing when the user has none.
        ''' </summary>
        Public Function LoadInfo(ByVal Dtab As DataTable) As Info.WorkParameterInfo
            Return ModelLoader.LoadFirst(Of Info.WorkParameterInfo)(Dtab)
        End Function

        Public Function Update(ByVal mdl As Info.WorkParameterInfo) As ExecResult
            ' Keyed on UserCode: every other column the table shares with mdl is written, and a
            ' property that is Nothing is stored as NULL; Fail when the user has no row, since
            ' nothing is inserted.
            Return Run(New DbOperationList From {DbHelper.UpdateOperation("ADM_WorkParameter", mdl, "UserCode")})
        End Function
    End Class

    Public Class WorkReportModulInfo
        Public Shared Function Create() As WorkReportModulInfo
            Return New WorkReportModulInfo
        End Function

        Public Function LoadInfoCollection(ByVal Dtab As DataTable) As ObjectCollection(Of Info.WorkReportModulInfo)
            Return ModelLoader.LoadCollection(Of Info.WorkReportModulInfo)(Dtab)
        End Function

        ''' <summary>
        ''' Replaces the user's set of report (or other) modules with os, in one transaction.
        ''' </summary>
        Public Function Update(ByVal UserCode As String, ByVal ReportBool As Boolean, ByVal os As ObjectCollection(Of Info.WorkReportModulInfo)) As ExecResult
            ' The delete runs first in the same transaction as the inserts, so a failing insert
            ' also undoes the delete and the old set stays.
            Dim List As New DbOperationList
            List.Add("delete from ADM_WorkReportModul where UserCode=@p0 and ReportBool=@p1", UserCode, ReportBool)
            For Each Item As Info.WorkReportModulInfo In os
                ' Overwrites the caller's items so each inserted row belongs to the set just
                ' deleted.
                Item.UserCode = UserCode
                Item.ReportBool = ReportBool
                List.Add(DbHelper.InsertOperation("ADM_WorkReportModul", Item))
            Next
            ' Uses the Boolean overload, so Succeed even when nothing was touched, for example an
            ' empty os for a user with no rows; the error message is not returned.
            Return If(DbHelper.ExecuteList(List, ""), ExecResult.Succeed, ExecResult.Fail)
        End Function
    End Class
End Namespace
