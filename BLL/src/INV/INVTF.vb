' Business-layer facade for INVTF bills. It forwards listing, editing, order numbering,
' stock-update and report calls to DINVTF and returns their results unchanged.
Imports System.Data
Imports DAL.INV.Bill
Imports Model.INV.Bill
Imports CustomCommon

Namespace INV
    Public Class INVTF
        Public Shared Function Create() As INVTF
            Return New INVTF
        End Function


        ''' <summary>
        ''' All three filters default to an empty string and are forwarded in the same order, so
        ''' callers may name only the ones they need.
        ''' </summary>
        Public Function getINVTFInfoCollection(Optional ByVal bp As String = "", _
                                               Optional ByVal cTF01 As String = "", _
                                               Optional ByVal cTF03 As String = "") As INVTFInfoCollection
            Return DINVTF.Create.getInfoCollection(bp, cTF01, cTF03)
        End Function

        Public Function getInfo(Optional ByVal Filter As String = "") As INVTFInfoCollection
            Return DINVTF.Create.getInfo(Filter)
        End Function


        ''' <summary>
        ''' Records are addressed by the cTF01 and cTF03 pair, the same two values used to filter
        ''' getINVTFInfoCollection.
        ''' </summary>
        Public Function Delete(ByVal cTF01 As String, ByVal cTF03 As String, ByRef ReErr As String) As ExecResult
            Return DINVTF.Create.Delete(cTF01, cTF03, ReErr)
        End Function

        Public Function Insert(ByVal mdl As INVTFInfo, ByRef ReErr As String) As ExecResult
            Return DINVTF.Create.Insert(mdl, ReErr)
        End Function

        Public Function Update(ByVal mdl As INVTFInfo, ByRef ReErr As String) As ExecResult
            Return DINVTF.Create.Update(mdl, ReErr)
        End Function

        ''' <summary>
        ''' 获取销售编号
        ''' </summary>
        ''' <param name="Sort">单号类别前缀：预约订单类别“PD”，销售订单类别“SD”，</param>
        ''' <param name="D">时间</param>
        ''' <remarks>取值思路：当天最大单号流水号+1</remarks>
        Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
            ' When D is omitted it holds Nothing, which for a Date is its minimum value, and that
            ' value reaches the data layer as is.
            Return DINVTF.Create.getNewOrderCode(Sort, D)
        End Function

        ''' <summary>
        ''' The same holds for datevalue here, while OrderCodeList and Pstr go through untouched.
        ''' </summary>
        Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal Pstr As String, Optional ByVal datevalue As DateTime = Nothing) As String
            Return DINVTF.Create.getNewOrderCode_byOrderSort(OrderCodeList, Pstr, datevalue)
        End Function
        
        ''' <summary>
        ''' Returns Boolean instead of ExecResult. bCheckBool is passed unchanged, and ReErr carries
        ''' back any error text.
        ''' </summary>
        Public Function UpdateStock(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
            Return DINVTF.Create.UpdateStock(Sort, Code, bCheckBool, ReErr)
        End Function

        Public Function getReportDSet(ByVal OrderSort As String, ByVal OrderCode As String) As DataSet
            Return DINVTF.Create.getReportDSet(OrderSort, OrderCode)
        End Function

        Public Function getReportDtab(ByVal Filter As String) As DataTable
            Return DINVTF.Create.getReportDtab(Filter)
        End Function

    End Class
End Namespace
