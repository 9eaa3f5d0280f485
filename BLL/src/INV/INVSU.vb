' Delegates the INVSU records, keyed by a goods code, to DINVSU. These methods return Boolean
' rather than an ExecResult, so success is a plain True or False, and error text, where a method
' offers it, comes back in ReErr.
Imports DAL.INV.BaseSetting
Imports Model.INV.BaseSetting
Imports CustomCommon


Namespace INV
    Public Class INVSU
        Public Shared Function Create() As INVSU
            Return New INVSU
        End Function

        Public Function getInfo(ByVal cGoodsCode As String, Optional ByVal Filter As String = "") As INVSUInfo()
            Return DINVSU.Create.getInfo(cGoodsCode, Filter)
        End Function

        Public Function Delete(ByVal cGoodsCode As String, ByVal Filter As String, ByRef ReErr As String) As Boolean
            Return DINVSU.Create.Delete(cGoodsCode, Filter, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVSUInfo, ByRef ReErr As String) As Boolean
            Return DINVSU.Create.Insert(mdl, ReErr)
        End Function
        ''' <summary>
        ''' Batch overload: passing an INVSUInfo array selects this version, which hands the whole
        ''' array to DINVSU in one call rather than looping here.
        ''' </summary>
        Public Function Insert(ByVal mdl() As INVSUInfo, ByRef ReErr As String) As Boolean
            Return DINVSU.Create.Insert(mdl, ReErr)
        End Function

        Public Function Update(ByVal mdl As INVSUInfo, ByRef ReErr As String) As Boolean
            Return DINVSU.Create.Update(mdl, ReErr)
        End Function
        ''' <summary>
        ''' Takes no ReErr, so a failed unit change is seen only as False.
        ''' </summary>
        Public Function UpdateUnit(ByVal GoodsCode As String, ByVal NewUnit As String) As Boolean
            Return DINVSU.Create.UpdateUnit(GoodsCode, NewUnit)
        End Function

        Public Function ReUnitToOrderUseByDelBool(ByVal cGoodsCode As String, _
                                                  ByVal Info() As INVSUInfo, _
                                                  ByRef ReErr As String) As Boolean
            Return DINVSU.Create.ReUnitToOrderUseByDelBool(cGoodsCode, Info, ReErr)
        End Function

    End Class
End Namespace
