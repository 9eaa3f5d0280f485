' Forwards INVSS setting reads and writes to DINVSS without adding logic. Create returns a fresh
' instance, and each call gets its data-access object through DINVSS.Create.
Imports DAL.INV.BaseSetting
Imports Model.INV.BaseSetting
Imports CustomCommon


Namespace INV
    Public Class INVSS

        Public Shared Function Create() As INVSS
            Return New INVSS
        End Function

        Public Function getInfos(Optional ByVal Filter As String = "") As INVSSInfoCollection
            Return DINVSS.Create.getInfos(Filter)
        End Function

        ''' <summary>
        ''' Code and the optional Filter, which defaults to an empty string, go to the data layer
        ''' unchanged, so a missing record is reported however DINVSS.getInfo reports it.
        ''' </summary>
        Public Function getInfo(ByVal Code As String, Optional ByVal Filter As String = "") As INVSSInfo
            Return DINVSS.Create.getInfo(Code, Filter)
        End Function

        Public Function Delete(ByVal Code As String, ByRef ReErr As String) As ExecResult
            Return DINVSS.Create.Delete(Code, ReErr)
        End Function

        Public Function Insert(ByVal mdl As INVSSInfo, ByRef ReErr As String) As ExecResult
            Return DINVSS.Create.Insert(mdl, ReErr)
        End Function

        Public Function Update(ByVal mdl As INVSSInfo, ByRef ReErr As String) As ExecResult
            Return DINVSS.Create.Update(mdl, ReErr)
        End Function

    End Class
End Namespace
