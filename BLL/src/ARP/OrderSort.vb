Imports CustomCommon
Imports DAL.SQLHelper
Imports Model

Namespace ARP
Public Class OrderSort
#Region "Create"
    Public Shared Function Create() As OrderSort
        Return New OrderSort
    End Function
#End Region

#Region "OS增加"
    ''' <summary>
    ''' Saves through SqlComClass.OrderSort_insert and then writes an insert log entry. The result
    ''' is True only when both steps succeed, and a failed save returns False without logging.
    ''' </summary>
    Public Function insert(ByVal os As Model.ARP.OrderSort) As Boolean
        Dim Bool As Boolean = SqlComClass.OrderSort_insert(os)
        If Bool = True Then
            '加入日志档
            Dim FieldValue As String = "OrderSort = " & os.OrderSort
            Bool = CommonDAO.InsertLogData(FieldValue, sysFun.bOSO00_I, sysOper.soInsert, OperResult.success)
        End If
        Return Bool
    End Function
#End Region
#Region "OS删除"
    ''' <summary>
    ''' Deletes through a DAL OrderSort object, while insert goes through SqlComClass. A failed
    ''' delete returns False and skips every later step.
    ''' </summary>
    Public Function delete(ByVal cOrderSort As String) As Boolean
        Dim Dal As DAL.ARP.OrderSort = Global.DAL.ARP.OrderSort.Create
        Dim i As Boolean = Dal.Delete(cOrderSort)

        If i Then
            ' Both calls run only after a successful delete and before the log entry, so a later
            ' logging failure does not undo them.
            Call SqlComClass.updateFun()
            Call SqlComClass.updateFunName()

            '加入日志档
            Dim FieldValue As String = "OrderSort = " & cOrderSort
            Dim Bool As Boolean = CommonDAO.InsertLogData(FieldValue, sysFun.bOSO00_D, sysOper.soDelete, OperResult.success)
            ' The delete's own result is replaced by the log result, so False here can mean the
            ' row was removed but the log entry failed.
            Return Bool
        End If
        Return i
    End Function
#End Region
#Region "OS更新"
    ''' <summary>
    ''' Uses the same save-then-log pattern as insert, with the DAL update and the modify log code.
    ''' </summary>
    Public Function update(ByVal os As Model.ARP.OrderSort) As Boolean
        Dim Dao As DAL.ARP.OrderSort = DAL.ARP.OrderSort.Create()
        Dim b As Boolean = Dao.update(os)
        If b = True Then
            '加入日志档
            Dim FieldValue As String = "OrderSort = " & os.OrderSort
            b = CommonDAO.InsertLogData(FieldValue, sysFun.bOSO00_U, sysOper.soModify, OperResult.success)
        End If
        Return b
    End Function
#End Region
    ''' <summary>
    ''' Returns Nothing for any input.
    ''' </summary>
    Public Function ValidateData(ByVal cOrder As String, Optional ByVal Bool As Boolean = False, Optional ByVal Filter As String = "") As Model.ARP.OrderSort
    Return Nothing
    End Function
#Region "得到OrderSort信息"
    Public Function getOrderSortInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.ARP.OrderSort)

        Dim dao As DAL.ARP.OrderSort = DAL.ARP.OrderSort.Create()

        ' Filter is passed unchanged with the query name "GetOrderSort", and the DAL object turns
        ' the returned rows into model objects.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetOrderSort", Filter)

        Return dao.LoadInfoCollection(dt)
End Function
#End Region
    Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal os As Model.ARP.OrderSort, _
                                           Optional ByVal datevalue As Date = Nothing) As String
        Return Nothing
    End Function

End Class
End Namespace
