' Business-layer entry point for INVPB bill records. Each method forwards its arguments unchanged
' to the matching member of the DINVPB data-access class and returns that result as is, with no
' checks or state of its own.
Imports System.Data
Imports DAL.INV.Bill
Imports Model.INV.Bill
Imports CustomCommon


Namespace INV
    Public Class INVPB
        Public Shared Function Create() As INVPB
            Return New INVPB
        End Function

        Public Function getINVPBInfoCollection(Optional ByVal cPB01 As String = "", Optional ByVal cPB02 As String = "") As INVPBInfoCollection
            Return DINVPB.Create.getInfoCollection(cPB01, cPB02)
        End Function

        Public Function getINVPBInfoDtab(ByVal cPB01 As String, ByVal cPB02 As String) As DataTable
            Return DINVPB.Create.getInfoDtab(cPB01, cPB02)
        End Function

        ''' <summary>
        ''' Delete and Insert pass ReErr by reference, so any error text the data layer sets reaches
        ''' the caller. Update has no such parameter, so its failure shows only in the returned
        ''' ExecResult.
        ''' </summary>
        Public Function Delete(ByVal cPB01 As String, ByVal cPB02 As String, ByRef ReErr As String) As ExecResult
            Return DINVPB.Create.Delete(cPB01, cPB02, ReErr)
        End Function

        Public Function Insert(ByVal mdl As INVPBInfo, ByRef ReErr As String) As ExecResult
            Return DINVPB.Create.Insert(mdl, ReErr)
        End Function

        Public Function Update(ByVal mdl As INVPBInfo) As ExecResult
            Return DINVPB.Create.Update(mdl)
        End Function

    End Class
End Namespace
