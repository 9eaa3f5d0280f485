Imports Model.INV.Bill
Imports DbHelperSQL
Namespace INV.Bill
    Public Interface IINVCS
        Function Delete(ByVal cCS01 As String, ByVal cCS03 As String, ByRef ReErr As String) As ExecResult
        Function Insert(ByVal mdl As INVCSInfo, ByRef ReErr As String) As ExecResult
        Function InsertResult(ByVal Result As ExecResult) As ExecResultDetails
        Function ReOrderUnCheckedDol(ByVal OrderSort As String, ByVal OrderCode As String) As DbOperationList
        Function Update(ByVal mdl As INVCSInfo, ByRef ReErr As String) As ExecResult
        Function addDboperationList(ByVal dol As DbOperationList, ByRef ReErr As String) As Boolean
        Function getINVCSInfoCollection(ByVal bp As String, ByVal cCS01 As String, ByVal cCS03 As String) As INVCSInfoCollection
        Function getInfo(ByVal Filter As String) As INVCSInfoCollection
        Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String
        Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String
        Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
        Function getReportDtab(ByVal Filter As String) As DataTable
    End Interface
    ''' <summary>
    ''' CS stock-count sheets, one row a line in INVCS; cCS10 and dCS11 hold the sheet's check.
    ''' </summary>
    Public Class INVCS
        Implements IINVCS
        ''' <summary>
        ''' Shared by every instance and keyed by cCS01 and cCS03, the same pair that the update in
        ''' ReOrderUnCheckedDol matches.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVCS", "cCS01", "cCS03", True)
        Public Shared Function Create() As INVCS
            Return New INVCS
        End Function
        Public Function Delete(ByVal cCS01 As String, ByVal cCS03 As String, ByRef ReErr As String) As ExecResult Implements IINVCS.Delete
            Return T.Delete(cCS01, cCS03, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVCSInfo, ByRef ReErr As String) As ExecResult Implements IINVCS.Insert
            Return T.Insert(mdl, ReErr)
        End Function
        ''' <summary>
        ''' Wraps the given result in ExecResultDetails without touching the database.
        ''' </summary>
        Public Function InsertResult(ByVal Result As ExecResult) As ExecResultDetails Implements IINVCS.InsertResult
            Return New ExecResultDetails(Result)
        End Function
        ''' <summary>
        ''' Deletes the adjustment built from the sheet (cAJ03, cAJ04) and clears the sheet's check.
        ''' </summary>
        Public Function ReOrderUnCheckedDol(ByVal OrderSort As String, ByVal OrderCode As String) As DbOperationList Implements IINVCS.ReOrderUnCheckedDol
            ' Only collects the statements; nothing runs until the list is passed to
            ' addDboperationList, which lets the caller run it together with other operations.
            Dim dol As New DbOperationList
            ' Comes first in the list's order. It matches the adjustment by cAJ03 and cAJ04
            ' holding the sheet's sort and code, so every AJ row that carries this sheet's keys is
            ' removed.
            dol.Add("delete from INVAJ where cAJ03=@p0 and cAJ04=@p1", OrderSort, OrderCode)
            ' Clears cCS10 and dCS11 on every line whose cCS01 and cCS03 match, which puts the
            ' whole sheet back to unchecked rather than a single line.
            dol.Add("update INVCS set cCS10=null, dCS11=null where cCS01=@p0 and cCS03=@p1", OrderSort, OrderCode)
            Return dol
        End Function
        Public Function Update(ByVal mdl As INVCSInfo, ByRef ReErr As String) As ExecResult Implements IINVCS.Update
            Return T.Update(mdl, ReErr)
        End Function
        Public Function addDboperationList(ByVal dol As DbOperationList, ByRef ReErr As String) As Boolean Implements IINVCS.addDboperationList
            ' Runs the statements of dol through DbHelper.ExecuteList and passes back its Boolean;
            ' any error text comes back through ReErr.
            Return DbHelper.ExecuteList(dol, ReErr)
        End Function
        ''' <summary>
        ''' The lines of the sheets the keys name; bp does not narrow them.
        ''' </summary>
        Public Function getINVCSInfoCollection(ByVal bp As String, ByVal cCS01 As String, ByVal cCS03 As String) As INVCSInfoCollection Implements IINVCS.getINVCSInfoCollection
            Return T.Load(Of INVCSInfo, INVCSInfoCollection)(cCS01, cCS03)
        End Function
        Public Function getInfo(ByVal Filter As String) As INVCSInfoCollection Implements IINVCS.getInfo
            ' Filter goes to T.Find unchanged, with no sort condition added in front of it, unlike
            ' INVPA.getInfo.
            Return T.Find(Of INVCSInfo, INVCSInfoCollection)(Filter)
        End Function
        ''' <summary>
        ''' A new code of the sort; an AJ code, for the adjustment a sheet builds, is numbered where
        ''' the adjustments are kept.
        ''' </summary>
        Public Function getNewOrderCode(ByVal Sort As String, ByVal D As Date) As String Implements IINVCS.getNewOrderCode
            ' Example: with Sort "AJ" the code comes from INVAJ at date D, so a new adjustment
            ' follows INVAJ's numbering; any other Sort, such as "CS", is numbered by T here in
            ' INVCS.
            Return If(Sort = "AJ", INVAJ.Create.getNewOrderCode(Sort, D), T.NewCode(Sort, D))
        End Function
        Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, ByVal datevalue As Date) As String Implements IINVCS.getNewOrderCode_byOrderSort
            ' The arguments are reordered for T.NewCode: Pstr is the sort, datevalue the date, and
            ' OrderCodeList goes third. Unlike getNewOrderCode, an "AJ" sort is not routed to
            ' INVAJ.
            Return T.NewCode(Pstr, datevalue, OrderCodeList)
        End Function
        Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet Implements IINVCS.getReportDSet
            ' Both report calls hand straight to T: getReportDSet names one sheet by its sort and
            ' code, while getReportDtab takes a free Filter.
            Return T.ReportDSet(OrderSort, OrderCode)
        End Function
        Public Function getReportDtab(ByVal Filter As String) As DataTable Implements IINVCS.getReportDtab
            Return T.ReportDtab(Filter)
        End Function
    End Class
End Namespace
