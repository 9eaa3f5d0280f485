' Updates the check state of orders and queries order lists for a table and columns named by the
' caller. UpdateOrderState and UpdateSingleOrderState return True, and SingleQuery returns
' Nothing. None of them reads the table, column, state, level or list arguments.
Imports CustomCommon.Entity
Namespace PublicMethod
Public Class Method
    Public Shared Function Create() As Method
        Return New Method()
    End Function

    ''' <summary>
    ''' LevelCheck, levelCount and LT are not read, so the level count places no limit on the call,
    ''' and True is returned for any State.
    ''' </summary>
    Public Function UpdateOrderState(ByVal OrderSort As String, ByVal OrderCode As String, ByVal Psn As String, ByVal CheckedDate As String, ByVal State As CustomCommon.OrderCheckType, ByVal LevelCheck As Model.ADM.LevelCheck.LevelCheckInfo, ByVal levelCount As Integer, ByVal LT As List(Of String), ByVal Info As Object, ByVal ColName As String, ByVal TableName As String, Optional ByVal UpdateCheckPsnNameBool As Boolean = False) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' 更新单据状态
    ''' </summary>
    ''' <param name="Psn">审核人工号</param>
    ''' <param name="CheckedDate">审核日期</param>
    ''' <param name="State">审核状态</param>
    ''' <remarks></remarks>
    Public Function UpdateSingleOrderState(ByVal Psn As String, ByVal CheckedDate As String, ByVal State As CustomCommon.OrderCheckType, ByVal LT As List(Of String), ByVal Info As Object, ByVal ColName As String, ByVal TableName As String, Optional ByVal UpdateCheckPsnNameBool As Boolean = False) As Boolean
        ' Info, ColName and TableName are ignored, and UpdateCheckPsnNameBool changes nothing
        ' whether or not it is passed.
        Return True
    End Function
    ''' <summary>
    ''' 获取单据列表Dtab
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SingleQuery(ByVal type As CustomCommon.SingleQueryType, Optional ByVal Filter As String = "", Optional ByVal TableName1 As String = "", Optional ByVal TableName2 As String = "", Optional ByVal ColName1 As String = "", Optional ByVal ColName2 As String = "") As DataTable

        ' All five optional arguments default to empty strings, and none of them is read before
        ' Nothing is returned for any type.
        Return Nothing
    End Function
End Class
End Namespace
