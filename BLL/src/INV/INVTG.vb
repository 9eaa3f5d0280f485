' Pass-through layer for INVTG bill records that mirrors INVPB. Each method calls the matching
' DINVTG member with the same arguments.
Imports System.Data
Imports DAL.INV.Bill
Imports Model.INV.Bill
Imports CustomCommon

Namespace INV
    Public Class INVTG
        Public Shared Function Create() As INVTG
            Return New INVTG
        End Function

        ''' <summary>
        ''' Both keys default to empty strings here, but getINVTGInfoDtab requires them and returns
        ''' a DataTable rather than a typed collection.
        ''' </summary>
        Public Function getINVTGInfoCollection(Optional ByVal cTG01 As String = "", Optional ByVal cTG02 As String = "") As INVTGInfoCollection
            Return DINVTG.Create.getInfoCollection(cTG01, cTG02)
        End Function

        Public Function getINVTGInfoDtab(ByVal cTG01 As String, ByVal cTG02 As String) As DataTable
            Return DINVTG.Create.getInfoDtab(cTG01, cTG02)
        End Function

        Public Function Delete(ByVal cTG01 As String, ByVal cTG02 As String, ByRef ReErr As String) As ExecResult
            Return DINVTG.Create.Delete(cTG01, cTG02, ReErr)
        End Function

        Public Function Insert(ByVal mdl As INVTGInfo, ByRef ReErr As String) As ExecResult
            Return DINVTG.Create.Insert(mdl, ReErr)
        End Function

        ''' <summary>
        ''' Here Update also takes ReErr, so all three write methods hand back error text along with
        ''' the ExecResult.
        ''' </summary>
        Public Function Update(ByVal mdl As INVTGInfo, ByRef ReErr As String) As ExecResult
            Return DINVTG.Create.Update(mdl, ReErr)
        End Function
    End Class
End Namespace
