' Business-layer access to CS records, plus turning one CS sheet into a new AJ adjustment sheet.
' Most methods forward to one shared IINVCS data object. BuildAdjustOrder reads the sheet's report
' rows and gets a new AJ code dated from the first row. It then inserts an AJ header built from
' that row, followed by one AJ line per report row, through a separate AJ data object.
' ReOrderUnCheckedBool asks the data layer for a list of database operations and hands that list
' back to it to run.
Imports System.IO
Imports DbHelperSQL
Imports CustomCommon

Imports Model.INV.Bill
Imports DAL.INV.Bill
Imports BLL.BaseSetting

Imports System.Data.SqlClient
Namespace INV
Public Class INVCS

#Region " Shared Functions "

    Private Shared dal As DAL.INV.Bill.IINVCS = Global.DAL.INV.Bill.INVCS.Create()

    Public Shared Function Create() As INVCS
        Return New INVCS()
    End Function
#End Region

#Region " Instance Functions "
    ''' <summary>
    ''' 委托生成库存调整单
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getINVCSInfoCollection(Optional ByVal bp As String = "", Optional ByVal cCS01 As String = "", Optional ByVal cCS03 As String = "") As Model.INV.Bill.INVCSInfoCollection
        Return dal.getINVCSInfoCollection(bp, cCS01, cCS03)
    End Function

    Public Function getInfo(Optional ByVal Filter As String = "") As INVCSInfoCollection
        Return dal.getInfo(Filter)
    End Function

    Public Function Delete(ByVal cCS01 As String, ByVal cCS03 As String, ByRef ReErr As String) As ExecResult
        Return dal.Delete(cCS01, cCS03, ReErr)
    End Function

    Public Function Insert(ByVal mdl As INVCSInfo, ByRef ReErr As String) As ExecResult
        Return dal.Insert(mdl, ReErr)
    End Function

    Public Function Update(ByVal mdl As INVCSInfo, ByRef ReErr As String) As ExecResult
        Return dal.Update(mdl, ReErr)
    End Function

    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
        Return dal.getNewOrderCode(Sort, D)
    End Function
    ''' <summary>
    ''' 生成库存调整单
    ''' </summary>
    ''' <param name="OrderSort"></param>
    ''' <param name="OrderCode"></param>
    Public Function BuildAdjustOrder(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
        ' Selects the rows whose cCS01 and cCS03 match the given sort and code. The doubled quotes
        ' keep any apostrophes inside the SQL literals.
        Dim Dt As DataTable = getReportDtab("cCS01='" & Replace(OrderSort, "'", "''") & "' and cCS03='" & Replace(OrderCode, "'", "''") & "'")
        Dim NewOrderCode As String = ""
        If Dt.Rows.Count > 0 Then
            ' The new code is dated by the first row's dCS06, the same date later written to
            ' dAJ06.
            NewOrderCode = getNewOrderCode("AJ", Convert.ToDateTime(Dt.Rows(0).Item("dCS06")))
        Else
            ' When no rows match, no code is generated.
            Return False
        End If
        Dim Minfo As New INVAJInfo()
        Dim cl As New INVAJInfoCollection()
        ' Header values come from the first report row only: cCS12 goes to cAJ07, and cCS09, cCS10
        ' and dCS11 go to cUS01, cCH01 and dCH06. The header links back to the source sheet
        ' through cAJ03 (sort) and cAJ04 (code).
        With Minfo
            .cAJ01 = "AJ"
            .cAJ02 = NewOrderCode
            .cAJ04 = OrderCode
            .cAJ07 = Convert.ToString(Dt.Rows(0).Item("cCS12"))
            .cAJ03 = OrderSort

            .dAJ06 = Convert.ToDateTime(Dt.Rows(0).Item("dCS06"))
            .dMM01 = Convert.ToDateTime("1753/1/1")


            .cUS01 = Convert.ToString(Dt.Rows(0).Item("cCS09"))
            .cCH01 = Convert.ToString(Dt.Rows(0).Item("cCS10"))
            .dCH06 = Convert.ToDateTime(Dt.Rows(0).Item("dCS11"))




            .iState = 0

        End With
        cl.Add(Minfo)
        ' The inserts target AJ records, so they go through this AJ data object rather than the
        ' shared IINVCS one.
        Dim INVAJ As DAL.INV.Bill.IINVAJ = Global.DAL.INV.Bill.INVAJ.Create()

        Dim Item_IsSuccess As ExecResultDetails
        Dim IsSuccess As ExecResult
        IsSuccess = INVAJ.Insert(cl(0), ReErr)
        ' The header insert's ExecResult is classified by this class's dal.InsertResult. Any type
        ' other than SucceedType returns False before any line is inserted.
        If dal.InsertResult(IsSuccess).Type = ExecResultType.SucceedType Then
            ' This loop inserts one line per sheet row, with the row's goods, stock and quantity. At
            ' the first non-success it sets ReErr to a message containing the new code and returns False.
            For Each Mrow As DataRow In getReportDtab("cCS01='" & Replace(OrderSort, "'", "''") & "' and cCS03='" & Replace(OrderCode, "'", "''") & "'").Rows
                ' The same model object is reused for every insert, so each line carries all the
                ' header fields plus the current row's goods, stock and quantity.
                cl(0).cGoodsCode = Convert.ToString(Mrow("cGoodsCode"))
                cl(0).cStockCode = Convert.ToString(Mrow("cStockCode"))
                cl(0).iQty = Convert.ToDecimal(Mrow("iQty"))
                Item_IsSuccess = dal.InsertResult(INVAJ.Insert(cl(0), ReErr))
                If Item_IsSuccess.Type <> ExecResultType.SucceedType Then
                    ' Lines inserted before the failing one are not removed here, and any ReErr
                    ' text from the data layer is replaced by this message.
                    ReErr = "单据编号：" & NewOrderCode & "生成失败！"
                    Return False
                End If
            Next

            ' Also reached when the re-query returns no rows, in which case only the header has
            ' been inserted.
            Return True
        Else
            Return False
        End If

    End Function

    Public Function ReOrderUnCheckedBool(ByVal OrderSort As String, ByVal OrderCode As String, ByRef ReErr As String) As Boolean
        ' Two steps: the data layer builds a DbOperationList for the given sort and code, then
        ' addDboperationList executes it and reports any error through ReErr.
        Dim dol As DbOperationList = dal.ReOrderUnCheckedDol(OrderSort, OrderCode)
        Return dal.addDboperationList(dol, ReErr)
    End Function

    Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, Optional ByVal datevalue As DateTime = Nothing) As String
        Return dal.getNewOrderCode_byOrderSort(OrderCodeList, Pstr, datevalue)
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
