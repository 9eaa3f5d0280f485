Imports DbHelperSQL
Imports Model.INV.BaseSetting
Namespace INV.BaseSetting
    ''' <summary>
    ''' 商品状态 (INVST), keyed by cdpid; INVMA.cdpid names an item's state.
    ''' </summary>
    Public Class DINVST
        Public Shared Function Create() As DINVST
            Return New DINVST
        End Function
        Public Function getInfo(ByVal Filter As String) As INVSTInfoCollection
            Return Load(Of INVSTInfo, INVSTInfoCollection)("select * from INVST where true" & Cond(Filter) & " order by cdpid")
        End Function
        ''' <summary>A state that items hold is not deleted (ReErr takes the database's message).</summary>
        Public Function Delete(ByVal cdpid As String, ByRef ReErr As String) As ExecResult
            Return Result(Run(ReErr, "状态 " & cdpid & " 不存在！", New DbOperation("delete from INVST where cdpid=@p0", cdpid)))
        End Function
        Public Function Insert(ByVal mdl As INVSTInfo, ByRef ReErr As String) As ExecResult
            Return Result(Run(ReErr, "", DbHelper.InsertOperation("INVST", mdl)))
        End Function
        Public Function Update(ByVal mdl As INVSTInfo) As ExecResult
            Return Result(Run("", "", DbHelper.UpdateOperation("INVST", mdl, "cdpid")))
        End Function
    End Class
End Namespace
