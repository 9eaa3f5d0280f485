' Business-layer wrapper for AK records keyed by the pair cAK01 and cAK02. Each method passes its
' arguments unchanged to one shared IINVAK data object and returns that object's result. Insert,
' Update and Delete pass ReErr ByRef, so the data layer can fill in failure text.
Imports System.IO
Imports DbHelperSQL
Imports CustomCommon

Imports Model.INV.Bill
Imports DAL.INV.Bill
Imports BLL.BaseSetting

Namespace INV
Public Class INVAK

#Region " Shared Functions "

    Private Shared dal As DAL.INV.Bill.IINVAK = Global.DAL.INV.Bill.INVAK.Create()

    Public Shared Function Create() As INVAK
        Return New INVAK()
    End Function
#End Region

#Region " Instance Functions "
    ''' <summary>
    ''' Empty defaults go to the data layer as they are; how an empty key filters the result is
    ''' decided there.
    ''' </summary>
    Public Function getINVAKInfoCollection(Optional ByVal cAK01 As String = "", Optional ByVal cAK02 As String = "") As Model.INV.Bill.INVAKInfoCollection
        Return dal.getINVAKInfoCollection(cAK01, cAK02)
    End Function

    Public Function getINVAKInfoDtab(Optional ByVal cAK01 As String = "", Optional ByVal cAK02 As String = "") As DataTable
        Return dal.getINVAKInfoDtab(cAK01, cAK02)
    End Function

    Public Function Delete(ByVal cAK01 As String, ByVal cAK02 As String, ByRef ReErr As String) As ExecResult
        Return dal.Delete(cAK01, cAK02, ReErr)
    End Function

    Public Function Insert(ByVal mdl As INVAKInfo, ByRef ReErr As String) As ExecResult
        Return dal.Insert(mdl, ReErr)
    End Function

    Public Function Update(ByVal mdl As INVAKInfo, ByRef ReErr As String) As ExecResult
        Return dal.Update(mdl, ReErr)
    End Function
#End Region

End Class
End Namespace
