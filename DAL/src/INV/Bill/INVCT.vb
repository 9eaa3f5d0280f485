Imports Model.INV.Bill
Namespace INV.Bill
    Public Interface IINVCT
        Function Delete(ByVal cCT01 As String, ByVal cCT02 As String, ByRef ReErr As String) As ExecResult
        Function Insert(ByVal mdl As INVCTInfo, ByRef ReErr As String) As ExecResult
        Function Update(ByVal mdl As INVCTInfo, ByRef ReErr As String) As ExecResult
        Function getINVCTInfoCollection(ByVal cCT01 As String, ByVal cCT02 As String) As INVCTInfoCollection
        Function getINVCTInfoDtab(ByVal cCT01 As String, ByVal cCT02 As String) As DataTable
    End Interface
    ''' <summary>
    ''' CT records in INVCT, keyed by cCT01 and cCT02.
    ''' </summary>
    Public Class INVCT
        Implements IINVCT
        ''' <summary>
        ''' One instance is shared by the whole class, and every member below reaches INVCT through
        ''' it, keyed by cCT01 and cCT02.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVCT", "cCT01", "cCT02", False)
        ''' <summary>
        ''' Each call returns a fresh object, but with no instance fields they all share T and act
        ''' alike.
        ''' </summary>
        Public Shared Function Create() As INVCT
            Return New INVCT
        End Function
        ''' <summary>
        ''' Passes the key pair and ReErr by reference straight to T, so both the result and any
        ''' error text are T's.
        ''' </summary>
        Public Function Delete(ByVal cCT01 As String, ByVal cCT02 As String, ByRef ReErr As String) As ExecResult Implements IINVCT.Delete
            Return T.Delete(cCT01, cCT02, ReErr)
        End Function
        ''' <summary>
        ''' Insert and Update take the whole INVCTInfo; the keys come from the model, not from
        ''' separate arguments.
        ''' </summary>
        Public Function Insert(ByVal mdl As INVCTInfo, ByRef ReErr As String) As ExecResult Implements IINVCT.Insert
            Return T.Insert(mdl, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVCTInfo, ByRef ReErr As String) As ExecResult Implements IINVCT.Update
            Return T.Update(mdl, ReErr)
        End Function
        ''' <summary>
        ''' Asks T for INVCTInfo items in an INVCTInfoCollection; getINVCTInfoDtab sends the same
        ''' key pair to T.Rows and gets a DataTable instead.
        ''' </summary>
        Public Function getINVCTInfoCollection(ByVal cCT01 As String, ByVal cCT02 As String) As INVCTInfoCollection Implements IINVCT.getINVCTInfoCollection
            Return T.Load(Of INVCTInfo, INVCTInfoCollection)(cCT01, cCT02)
        End Function
        Public Function getINVCTInfoDtab(ByVal cCT01 As String, ByVal cCT02 As String) As DataTable Implements IINVCT.getINVCTInfoDtab
            Return T.Rows(cCT01, cCT02)
        End Function
    End Class
End Namespace
