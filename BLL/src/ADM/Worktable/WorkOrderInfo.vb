Imports DAL.SQLHelper
Imports CustomCommon
Namespace ADM.Worktable
Public Class WorkOrderInfo

#Region "Create"
    Public Shared Function Create() As WorkOrderInfo
        Return New WorkOrderInfo
    End Function
#End Region

    ''' <summary>
    ''' Reads work orders for a user through the "GetWorkOrder" message, passing UserCode, State and
    ''' Filter in that order. Filter defaults to an empty string.
    ''' </summary>
    Public Function getInfo(ByVal UserCode As String, ByVal State As String, Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ADM.Worktable.WorkOrderInfo)
        Dim dao As DAL.ADM.Worktable.WorkOrderInfo = DAL.ADM.Worktable.WorkOrderInfo.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetWorkOrder", UserCode, State, Filter)

        Return dao.LoadInfoCollection(dt)
    End Function
    Public Function getInfo(ByVal UserCode As String) As ObjectCollection(Of Model.ADM.Worktable.WorkOrderInfo)

        Dim dao As DAL.ADM.Worktable.WorkOrderInfo = DAL.ADM.Worktable.WorkOrderInfo.Create()

        ' This overload sends UserCode alone, so the message gets one argument instead of three.
        ' Both overloads map the rows with the same LoadInfoCollection.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetWorkOrder", UserCode)

        Return dao.LoadInfoCollection(dt)

    End Function
    ''' <summary>
    ''' 插入一条消息
    ''' </summary>
    ''' <param name="os"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function insert(ByVal os As Model.ADM.Worktable.WorkOrderInfo) As ExecResult

        ' Each call creates its own DAL object, so nothing is kept between inserts. The DAL
        ' ExecResult is returned unchanged.
        Dim Dal As DAL.ADM.Worktable.WorkOrderInfo = Global.DAL.ADM.Worktable.WorkOrderInfo.Create
        Return Dal.Insert(os)

    End Function
End Class
End Namespace
