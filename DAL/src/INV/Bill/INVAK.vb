Imports Model.INV.Bill
Namespace INV.Bill
    Public Interface IINVAK
        Function Delete(ByVal cAK01 As String, ByVal cAK02 As String, ByRef ReErr As String) As ExecResult
        Function Insert(ByVal mdl As INVAKInfo, ByRef ReErr As String) As ExecResult
        Function Update(ByVal mdl As INVAKInfo, ByRef ReErr As String) As ExecResult
        Function getINVAKInfoCollection(ByVal cAK01 As String, ByVal cAK02 As String) As INVAKInfoCollection
        Function getINVAKInfoDtab(ByVal cAK01 As String, ByVal cAK02 As String) As DataTable
    End Interface
    ''' <summary>
    ''' AK records in INVAK, keyed by cAK01 and cAK02.
    ''' </summary>
    Public Class INVAK
        Implements IINVAK
        ''' <summary>
        ''' Built once for the class and shared by every instance, so each member below works
        ''' through the same table object, with cAK01 and cAK02 as the key pair.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVAK", "cAK01", "cAK02", False)
        ''' <summary>
        ''' Instances keep no state of their own and every call goes to the shared T, so any
        ''' instance, new or reused, behaves the same.
        ''' </summary>
        Public Shared Function Create() As INVAK
            Return New INVAK
        End Function
        ''' <summary>
        ''' ReErr is handed on by reference, so whatever T writes into it reaches the caller's
        ''' variable; T's ExecResult is returned as it stands.
        ''' </summary>
        Public Function Delete(ByVal cAK01 As String, ByVal cAK02 As String, ByRef ReErr As String) As ExecResult Implements IINVAK.Delete
            Return T.Delete(cAK01, cAK02, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVAKInfo, ByRef ReErr As String) As ExecResult Implements IINVAK.Insert
            Return T.Insert(mdl, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVAKInfo, ByRef ReErr As String) As ExecResult Implements IINVAK.Update
            Return T.Update(mdl, ReErr)
        End Function
        ''' <summary>
        ''' This method and getINVAKInfoDtab send the same key pair to T: this one asks for
        ''' INVAKInfo items in an INVAKInfoCollection, the other for plain rows in a DataTable.
        ''' </summary>
        Public Function getINVAKInfoCollection(ByVal cAK01 As String, ByVal cAK02 As String) As INVAKInfoCollection Implements IINVAK.getINVAKInfoCollection
            Return T.Load(Of INVAKInfo, INVAKInfoCollection)(cAK01, cAK02)
        End Function
        Public Function getINVAKInfoDtab(ByVal cAK01 As String, ByVal cAK02 As String) As DataTable Implements IINVAK.getINVAKInfoDtab
            Return T.Rows(cAK01, cAK02)
        End Function
    End Class
End Namespace
