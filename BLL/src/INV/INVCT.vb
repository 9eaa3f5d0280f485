' Business-layer wrapper for CT records keyed by the pair cCT01 and cCT02. Each method passes its
' arguments unchanged to one shared IINVCT data object and returns that object's result. Insert,
' Update and Delete pass ReErr ByRef, so the data layer can report failure text.
Imports System.IO
Imports DbHelperSQL
Imports CustomCommon

Imports Model.INV.Bill
Imports DAL.INV.Bill
Imports BLL.BaseSetting

Namespace INV
Public Class INVCT

#Region " Shared Functions "

    Private Shared dal As DAL.INV.Bill.IINVCT = Global.DAL.INV.Bill.INVCT.Create()

    Public Shared Function Create() As INVCT
        Return New INVCT()
    End Function
#End Region

#Region " Instance Functions "
    ''' <summary>
    ''' Empty defaults are passed through as they are; the data layer decides how an empty key
    ''' filters the collection.
    ''' </summary>
    Public Function getINVCTInfoCollection(Optional ByVal cCT01 As String = "", Optional ByVal cCT02 As String = "") As Model.INV.Bill.INVCTInfoCollection
        Return dal.getINVCTInfoCollection(cCT01, cCT02)
    End Function

    Public Function getINVCTInfoDtab(Optional ByVal cCT01 As String = "", Optional ByVal cCT02 As String = "") As DataTable
        Return dal.getINVCTInfoDtab(cCT01, cCT02)
    End Function

    Public Function Delete(ByVal cCT01 As String, ByVal cCT02 As String, ByRef ReErr As String) As ExecResult
        Return dal.Delete(cCT01, cCT02, ReErr)
    End Function

    Public Function Insert(ByVal mdl As INVCTInfo, ByRef ReErr As String) As ExecResult
        Return dal.Insert(mdl, ReErr)
    End Function

    Public Function Update(ByVal mdl As INVCTInfo, ByRef ReErr As String) As ExecResult
        Return dal.Update(mdl, ReErr)
    End Function
#End Region

End Class
End Namespace
