' getInfos returns Nothing, while UpdateNowPrice and BuildGetAccount return True; none of them
' reads its inputs or writes ReErr.
Imports CustomCommon
Imports CustomCommon.Entity
Imports BLL.Sequence

Namespace PUR
Public Class PurNowPriceInfo
    Public Shared Function Create() As PurNowPriceInfo
        Return New PurNowPriceInfo()
    End Function

    Public Function getInfos(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Filter As String = "", Optional ByRef ReErr As String = "") As Model.PUR.PurNowPriceInfo()
       
        Return Nothing
    End Function

    Public Function UpdateNowPrice(ByVal Info() As Model.PUR.PurNowPriceInfo, ByVal Sort As String, ByVal Code As String, ByRef ReErr As String) As Boolean


        Return True
    End Function

    ''' <summary>
    ''' NewCode is ByRef but never assigned, so the caller's variable keeps its earlier value even
    ''' though True comes back.
    ''' </summary>
    Public Function BuildGetAccount(ByVal Sort As String, ByVal Code As String, ByRef NewCode As String, ByVal ReBool As Boolean, ByRef ReErr As String) As Boolean

      
        Return True
    End Function

End Class
End Namespace
