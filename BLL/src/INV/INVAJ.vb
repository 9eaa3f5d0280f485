' Business-layer entry point for AJ adjustment sheets. Nearly every member passes its arguments
' straight to one shared data-access object, so no instance holds state of its own. UpdateStock is
' the only method with logic of its own. It first asks the data layer to update stock on hand. On
' success it reads the sheet's report rows and turns the goods whose quantity is zero or below
' into a warning, which it returns through ReErr.
Imports System.IO
Imports DbHelperSQL
Imports CustomCommon

Imports Model.INV.Bill
Imports DAL.INV.Bill
Imports BLL.BaseSetting
Imports System.Data.SqlClient

Namespace INV
Public Class INVAJ

#Region " Shared Functions "

    ''' <summary>
    ''' Created once, when the class is first used, and shared by every instance; Create() returns a
    ''' fresh wrapper, but all wrappers reach this same data object.
    ''' </summary>
    Private Shared dal As DAL.INV.Bill.IINVAJ = Global.DAL.INV.Bill.INVAJ.Create()

    Public Shared Function Create() As INVAJ
        Return New INVAJ()
    End Function
#End Region

#Region " Instance Functions "
    ''' <summary>
    '''批量写入表头单据
    ''' </summary>
    ''' <param name="cAJ02"></param>
    ''' <returns></returns>
    Public Function getINVAJInfoCollection(Optional ByVal bp As String = "", Optional ByVal cAJ01 As String = "", Optional ByVal cAJ02 As String = "") As Model.INV.Bill.INVAJInfoCollection
        Return dal.getINVAJInfoCollection(bp, cAJ01, cAJ02)
    End Function

    Public Function getInfo(Optional ByVal Filter As String = "") As INVAJInfoCollection
        Return dal.getInfo(Filter)
    End Function

    Public Function Delete(ByVal cAJ01 As String, ByVal cAJ02 As String, ByRef ReErr As String) As ExecResult
        Return dal.Delete(cAJ01, cAJ02, ReErr)
    End Function

    Public Function Insert(ByVal mdl As INVAJInfo, ByRef ReErr As String) As ExecResult
        Return dal.Insert(mdl, ReErr)
    End Function

    Public Function Update(ByVal mdl As INVAJInfo, ByRef ReErr As String) As ExecResult
        Return dal.Update(mdl, ReErr)
    End Function

    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
        Return dal.getNewOrderCode(Sort, D)
    End Function

    Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, Optional ByVal datevalue As DateTime = Nothing) As String
        Return dal.getNewOrderCode_byOrderSort(OrderCodeList, Pstr, datevalue)
    End Function

#Region "审核单据"
    Public Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
        Dim sArr As ArrayList = New ArrayList()

        ' A False from the data layer is returned unchanged, and ReErr keeps whatever the data
        ' layer left in it. On success ReErr is overwritten with the warning, or "" when there is
        ' none, and True is still returned, so callers must read ReErr to see shortfalls.
        If dal.UpdateStockOnHandTable(Sort, Code, bCheckBool, ReErr) = True Then
            ' The filter matches rows whose concatenated XH_RCVKey and XH_SendKey equal Code.
            ' Doubling single quotes keeps an apostrophe in a value inside its SQL string literal.
            Dim dtblist As DataTable = getReportDtab("XH_RCVKey+XH_SendKey='" & Replace(Code, "'", "''") & "' And cOrderSort='" & Replace(Sort, "'", "''") & "'")
            For Each mrow As DataRow In dtblist.Rows
                ' Zero counts as a shortfall. Example: rows with goods A (iNum 5), B (0) and C
                ' (-2) collect B and C. A goods code that appears in several rows is added once
                ' per row.
                If Convert.ToDecimal(mrow("iNum")) <= 0 Then
                    sArr.Add(mrow("cGoodsCode"))
                End If
            Next
            ReErr = IsWarningGoodsNum(sArr)
            Return True
        Else
            Return False
        End If


    End Function
#End Region

    ''' <summary>
    ''' The warning that names the goods whose stock is at or below zero, or "" when there are none.
    ''' </summary>
    Private Function IsWarningGoodsNum(ByVal sArr As ArrayList) As String
        If sArr.Count = 0 Then Return ""
        ' Example: the list {B, C} gives the fixed prefix followed by "B,C".
        Return "以下货品库存不足：" & String.Join(",", sArr.ToArray())
    End Function

#Region "单据打印"
    Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
        Return dal.getReportDSet(OrderSort, OrderCode)
    End Function

    Public Function getReportDtab(ByVal Filter As String) As DataTable
        Return dal.getReportDtab(Filter)
    End Function

#End Region

#End Region

End Class
End Namespace
