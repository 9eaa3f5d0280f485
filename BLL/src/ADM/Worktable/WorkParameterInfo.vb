Imports CustomCommon
Imports DAL.SQLHelper
Namespace ADM.Worktable
Public Class WorkParameterInfo


#Region "Create"
    Public Shared Function Create() As WorkParameterInfo
        Return New WorkParameterInfo
    End Function
#End Region
    ''' <summary>
    ''' Returns a single parameter model, not a collection. LoadInfo maps the "GetWorkParameter"
    ''' result for UserCode.
    ''' </summary>
    Public Function getInfo(ByVal UserCode As String) As Model.ADM.Worktable.WorkParameterInfo

        Dim dao As DAL.ADM.Worktable.WorkParameterInfo = DAL.ADM.Worktable.WorkParameterInfo.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetWorkParameter", UserCode)

        Return dao.LoadInfo(dt)

    End Function
    Public Function Update(ByVal mdl As Model.ADM.Worktable.WorkParameterInfo) As ExecResult
        ' Passes the whole model to the Update of a freshly created DAL object and returns its
        ' ExecResult unchanged.
        Dim Dal As DAL.ADM.Worktable.WorkParameterInfo = Global.DAL.ADM.Worktable.WorkParameterInfo.Create
        Return Dal.Update(mdl)
    End Function
End Class
End Namespace
