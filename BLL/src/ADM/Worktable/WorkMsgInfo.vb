Imports CustomCommon
Imports DAL.SQLHelper
Namespace ADM.Worktable
''' <summary>
''' Stateless business-layer wrapper for work messages. Every method creates a fresh DAL WorkMsgInfo
''' through its Create factory and passes its arguments straight through, so an instance can be
''' shared or thrown away freely.
''' </summary>
Public Class WorkMsgInfo
#Region "Create"
    Public Shared Function Create() As WorkMsgInfo
        Return New WorkMsgInfo
    End Function
#End Region
    Public Function getInfo(ByVal UserCode As String, Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ADM.Worktable.WorkMsgInfo)

        Dim dao As DAL.ADM.Worktable.WorkMsgInfo = DAL.ADM.Worktable.WorkMsgInfo.Create
        ' Runs the "GetWorkMsg" message with UserCode and Filter, sending an empty string when
        ' Filter is omitted. The DAL object then maps the returned rows into model objects.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetWorkMsg", UserCode, Filter)
        Return dao.LoadInfoCollection(dt)

    End Function
    Public Function UpdateReadState(ByVal ReadBool As Boolean, ByVal MsgCode As String) As ExecResult

        Dim Dal As DAL.ADM.Worktable.WorkMsgInfo = Global.DAL.ADM.Worktable.WorkMsgInfo.Create
         Return Dal.UpdateReadState(ReadBool, MsgCode)
    End Function
    Public Function UpdateSendTime(ByVal SendTime As String, ByVal MsgCode As String) As ExecResult

        Dim Dal As DAL.ADM.Worktable.WorkMsgInfo = Global.DAL.ADM.Worktable.WorkMsgInfo.Create
        Return Dal.UpdateSendTime(SendTime, MsgCode)
    End Function
    Public Function insert(ByVal os As Model.ADM.Worktable.WorkMsgInfo) As ExecResult

        Dim Dal As DAL.ADM.Worktable.WorkMsgInfo = Global.DAL.ADM.Worktable.WorkMsgInfo.Create
        Return Dal.Insert(os)
 
    End Function
    ''' <summary>
    ''' This overload hands the whole collection to the DAL in one Insert call, not one call per
    ''' item, and returns that single ExecResult.
    ''' </summary>
    Public Function insert(ByVal os As ObjectCollection(Of Model.ADM.Worktable.WorkMsgInfo)) As ExecResult
        Dim Dal As DAL.ADM.Worktable.WorkMsgInfo = Global.DAL.ADM.Worktable.WorkMsgInfo.Create
        Return Dal.Insert(os)
    End Function
    Public Function Delete(ByVal MsgCode As String) As ExecResult

        Dim Dal As DAL.ADM.Worktable.WorkMsgInfo = Global.DAL.ADM.Worktable.WorkMsgInfo.Create

        Return Dal.Delete(MsgCode)


    End Function
End Class
End Namespace
