' Thin pass-through for goods-status records that delegates each query and change to DINVST,
' adding no state or validation.
Imports DAL.INV.BaseSetting
Imports Model.INV.BaseSetting
Imports CustomCommon

Namespace INV
    ''' <summary>
    ''' 商品状态
    ''' </summary>
    Public Class INVST

        Public Shared Function Create() As INVST
            Return New INVST
        End Function

        Public Function getInfo(Optional ByVal Filter As String = "") As INVSTInfoCollection
            Return DINVST.Create.getInfo(Filter)
        End Function

        Public Function Delete(ByVal cdpid As String, ByRef ReErr As String) As ExecResult
            Return DINVST.Create.Delete(cdpid, ReErr)
        End Function

        Public Function Insert(ByVal mdl As INVSTInfo, ByRef ReErr As String) As ExecResult
            Return DINVST.Create.Insert(mdl, ReErr)
        End Function

        ''' <summary>
        ''' Unlike Delete and Insert, Update takes no ReErr, so a failure shows only through the
        ''' returned ExecResult.
        ''' </summary>
        Public Function Update(ByVal mdl As INVSTInfo) As ExecResult
            Return DINVST.Create.Update(mdl)
        End Function
    End Class
End Namespace
