Imports CustomCommon
Imports DAL.SQLHelper
Namespace ADM.Worktable
Public Class WorkReportModulInfo

#Region "Create"
    Public Shared Function Create() As WorkReportModulInfo
        Return New WorkReportModulInfo
    End Function
#End Region
    Public Function getInfo(ByVal UserCode As String, ByVal ReportBool As Boolean, Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ADM.Worktable.WorkReportModulInfo)
        Dim dao As DAL.ADM.Worktable.WorkReportModulInfo = DAL.ADM.Worktable.WorkReportModulInfo.Create()

        ' UserCode, ReportBool and Filter are sent to "GetWorkReportModul" in that order. An
        ' omitted Filter goes as an empty string.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetWorkReportModul", UserCode, ReportBool, Filter)

        Return dao.LoadInfoCollection(dt)
    End Function
    Public Function Update(ByVal UserCode As String, ByVal ReportBool As Boolean, ByVal os As ObjectCollection(Of Model.ADM.Worktable.WorkReportModulInfo)) As ExecResult

        Dim Dal As DAL.ADM.Worktable.WorkReportModulInfo = Global.DAL.ADM.Worktable.WorkReportModulInfo.Create
        ' Hands the user, the ReportBool flag and the whole collection to the DAL Update in one
        ' call and returns its ExecResult as is.
        Return Dal.Update(UserCode, ReportBool, os)

    End Function
End Class
End Namespace
