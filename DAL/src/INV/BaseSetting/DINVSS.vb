Imports DbHelperSQL
Imports Model.INV.BaseSetting
Namespace INV.BaseSetting
    ''' <summary>
    ''' The SS settings (INVSS), keyed by Code.
    ''' </summary>
    Public Class DINVSS
        Public Shared Function Create() As DINVSS
            Return New DINVSS
        End Function
        Public Function getInfos(ByVal Filter As String) As INVSSInfoCollection
            ' Cond turns Filter "and Name like 'A%'" into " and (Name like 'A%')" after "where
            ' true"; an empty Filter takes every row.
            Return Load(Of INVSSInfo, INVSSInfoCollection)("select * from INVSS where true" & Cond(Filter) & " order by Code")
        End Function
        Public Function getInfo(ByVal Code As String, ByVal Filter As String) As INVSSInfo
            ' Nothing when Code is absent or Filter excludes it.
            Return ModelLoader.LoadFirst(Of INVSSInfo)(DbHelper.Query("select * from INVSS where Code=@p0" & Cond(Filter), Code))
        End Function
        Public Function Delete(ByVal Code As String, ByRef ReErr As String) As ExecResult
            ' Fail in both cases: a missing code puts the 不存在 message in ReErr, and a database
            ' error puts its own message there.
            Return Result(Run(ReErr, "编码 " & Code & " 不存在！", New DbOperation("delete from INVSS where Code=@p0", Code)))
        End Function
        Public Function Insert(ByVal mdl As INVSSInfo, ByRef ReErr As String) As ExecResult
            ' No Missing text, so an insert touching no row leaves ReErr as "" while a database
            ' error gives its message.
            Return Result(Run(ReErr, "", DbHelper.InsertOperation("INVSS", mdl)))
        End Function
        Public Function Update(ByVal mdl As INVSSInfo, ByRef ReErr As String) As ExecResult
            Return Result(Run(ReErr, "编码 " & mdl.Code & " 不存在！", DbHelper.UpdateOperation("INVSS", mdl, "Code")))
        End Function
    End Class
End Namespace
