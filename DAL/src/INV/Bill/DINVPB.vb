Imports Model.INV.Bill
Namespace INV.Bill
    ''' <summary>
    ''' PB records in INVPB, keyed by cPB01 and cPB02.
    ''' </summary>
    Public Class DINVPB
        ''' <summary>
        ''' Lines is False, so Insert adds the row without clearing a header row first, and Update
        ''' matches the row on cPB01 and cPB02 alone.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVPB", "cPB01", "cPB02", False)
        Public Shared Function Create() As DINVPB
            Return New DINVPB
        End Function
        Public Function Delete(ByVal cPB01 As String, ByVal cPB02 As String, ByRef ReErr As String) As ExecResult
            Return T.Delete(cPB01, cPB02, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVPBInfo, ByRef ReErr As String) As ExecResult
            Return T.Insert(mdl, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVPBInfo) As ExecResult
            ' The empty literal stands in for the ByRef error text, so the reason Run sets is
            ' dropped and the caller sees only the ExecResult.
            Return T.Update(mdl, "")
        End Function
        Public Function getInfoCollection(ByVal cPB01 As String, ByVal cPB02 As String) As INVPBInfoCollection
            Return T.Load(Of INVPBInfo, INVPBInfoCollection)(cPB01, cPB02)
        End Function
        ''' <summary>
        ''' An empty or Nothing key here selects every row for that column.
        ''' </summary>
        Public Function getInfoDtab(ByVal cPB01 As String, ByVal cPB02 As String) As DataTable
            Return T.Rows(cPB01, cPB02)
        End Function
    End Class
End Namespace
