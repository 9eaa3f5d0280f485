Imports DbHelperSQL
Namespace SQLHelper
    ''' <summary>
    ''' The functions whose operations are logged. The letters and digits name the program; the
    ''' suffix names the operation: _I insert, _U update, _D delete, _C check, _UC uncheck.
    ''' </summary>
    Public Enum sysFun
        bARP6150_C
        bARP6150_UC
        bCDM6130_I
        bCDM6130_U
        bCDM6130_D
        bCDM6150_I
        bCDM6150_U
        bCDM6150_D
        bOSO00_I
        bOSO00_U
        bOSO00_D
    End Enum

    Public Enum sysOper
        soInsert
        soModify
        soDelete
        soCheck
    End Enum

    Public Enum OperResult
        success
        failure
    End Enum

    Public Class CommonDAO
        ''' <summary>
        ''' The order table of each function whose check flag UpdateCheckStatus sets.
        ''' </summary>
        Private Shared ReadOnly CheckTables As New Dictionary(Of sysFun, String) From {
            {sysFun.bARP6150_UC, "ARP_GatherAccount"}}

        ''' <summary>
        ''' Writes one row of the operation log.
        ''' </summary>
        Public Shared Function InsertLogData(ByVal FieldValue As String, ByVal Fun As sysFun, ByVal Oper As sysOper, ByVal Result As OperResult) As Boolean
            Return DbHelper.Execute("insert into SysLog (FieldValue, FunCode, OperCode, OperResult, LogTime) values (@p0, @p1, @p2, @p3, now())",
                                    FieldValue, Fun.ToString(), Oper.ToString(), Result.ToString()) = 1
        End Function

        ''' <summary>
        ''' Sets the check flag of the order that OrderSort and OrderCode name in the table of Fun.
        ''' </summary>
        Public Shared Function UpdateCheckStatus(ByVal Fun As sysFun, ByVal OrderSort As String, ByVal OrderCode As String, ByVal CheckBool As Boolean, ByRef ReErr As String) As Boolean
            Dim Count As Integer = DbHelper.Execute("update " & CheckTables(Fun) & " set CheckBool=@p0 where OrderSort=@p1 and OrderCode=@p2", CheckBool, OrderSort, OrderCode)
            If Count = 0 Then ReErr = "单据 " & OrderSort & "-" & OrderCode & " 不存在！"
            Return Count > 0
        End Function
    End Class

    Public Class UserInfoUtil
        ''' <summary>
        ''' The customer code length kept in the basic settings, 0 when unset.
        ''' </summary>
        Public Shared Function GetBuyerCodeLen() As Integer
            Return CInt(If(DbHelper.ExecuteScalar("select BuyerCodeLen from SysBasicSetting"), 0))
        End Function
    End Class
End Namespace
