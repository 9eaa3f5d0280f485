Imports DbHelperSQL
Namespace SQLHelper
    Partial Public Class SqlComClass
#Region "CDM"
        ''' <summary>
        ''' The table BLL_Insert adds to, by the number its callers pass.
        ''' </summary>
        Public Enum InsertTable
            CDM_WHBuyer = 6
        End Enum
        ''' <summary>
        ''' The table BLL_Delete deletes from, by the number its callers pass.
        ''' </summary>
        Public Enum DeleteTable
            CDM_WHBuyer = 4
        End Enum
        ''' <summary>
        ''' The code column of each table that BLL_Delete and BLL_CheckStatus work on.
        ''' </summary>
        Private Shared ReadOnly CodeFields As New Dictionary(Of String, String) From {{"CDM_WHBuyer", "BuyerCode"}}

        ''' <summary>
        ''' A code is its sort followed by a number. A value that ends in digits is a code: this gives
        ''' the code after it, its number plus one at the same width. Any other value is a sort: this
        ''' gives its first code, the sort followed by 001.
        ''' </summary>
        Public Shared Function OrderSortNewCode(ByVal Value As String) As String
            Dim Digits As Integer = Value.Length - Value.TrimEnd("0123456789".ToCharArray()).Length
            If Digits = 0 Then Return Value & "001"
            Return Value.Remove(Value.Length - Digits) & (CLng(Value.Substring(Value.Length - Digits)) + 1).ToString(New String("0"c, Digits))
        End Function

        ''' <summary>
        ''' The highest OrderCode of the sort in Table, Nothing when it has none.
        ''' </summary>
        Public Shared Function OrderSortMaxCode(ByVal Table As String, ByVal Sort As String) As String
            Return CStr(DbHelper.ExecuteScalar("select max(OrderCode) from " & Table & " where OrderSort=@p0", Sort))
        End Function

        ''' <summary>
        ''' Adds Info to Table. Its CodeField is kept when given; when empty it takes the next free
        ''' code, Prefix followed by CodeLen digits. The codes taken are those the named query SqlName
        ''' lists with Filter (an SQL fragment, "" for none); a code taken is refused with ReErr.
        ''' </summary>
        Public Shared Function BLL_Insert(ByVal Info As Object, ByVal SqlName As String, ByVal CodeLen As Integer, ByVal Table As InsertTable,
                                          ByVal Prefix As String, ByVal CodeField As String, ByVal Filter As String, ByRef ReErr As String) As Boolean
            Dim Field As Reflection.PropertyInfo = Info.GetType().GetProperty(CodeField)
            Dim Code As String = CStr(Field.GetValue(Info))
            Dim Taken As List(Of String) = MessageSqlDataTable(SqlName, Filter).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(CodeField))).ToList()
            If String.IsNullOrEmpty(Code) Then
                Dim Numbers = From c In Taken Where c.Length = Prefix.Length + CodeLen AndAlso c.StartsWith(Prefix) AndAlso c.Substring(Prefix.Length).All(AddressOf Char.IsDigit)
                              Select CLng(c.Substring(Prefix.Length))
                Code = Prefix & (Numbers.DefaultIfEmpty().Max() + 1).ToString(New String("0"c, CodeLen))
                Field.SetValue(Info, Code)
            ElseIf Taken.Contains(Code) Then
                ReErr = "代号 " & Code & " 已存在！"
                Return False
            End If
            Dim Op As DbOperation = DbHelper.InsertOperation(Table.ToString(), Info)
            Return Run(Code, ReErr, Op.Sql, Op.Values)
        End Function

        ''' <summary>
        ''' Deletes the row of Table whose code is Prefix followed by Code, within Filter (an SQL
        ''' fragment, "" for none).
        ''' </summary>
        Public Shared Function BLL_Delete(ByVal Code As String, ByVal Table As DeleteTable, ByVal Prefix As String, ByVal Filter As String, ByRef ReErr As String) As Boolean
            Return Run(Code, ReErr, "delete from " & Table.ToString() & " where " & CodeFields(Table.ToString()) & "=@p0 " & Filter, Prefix & Code)
        End Function

        ''' <summary>
        ''' Runs the SQL command Verb ("update") that sets StatusField to Status on the row whose
        ''' CodeField is Code, in the table of that code column.
        ''' </summary>
        Public Shared Function BLL_CheckStatus(ByVal Code As String, ByVal Status As CheckStatus, ByVal Verb As String, ByVal StatusField As String, ByVal CodeField As String, ByRef ReErr As String) As Boolean
            Dim Table As String = CodeFields.First(Function(p) p.Value = CodeField).Key
            Return Run(Code, ReErr, Verb & " " & Table & " set " & StatusField & "=@p0 where " & CodeField & "=@p1", CShort(Status), Code)
        End Function

        ''' <summary>
        ''' The first customer that the named query SqlName gives whose code or name (or short name,
        ''' when WithShort) is CodeOrName, within Filter; Nothing when there is none. SqlName's text
        ''' takes the condition as {1}.
        ''' </summary>
        Public Shared Function ValidateData(ByVal CodeOrName As String, ByVal SqlName As String, ByVal Filter As String, ByVal CodeField As String,
                                            ByVal NameField As String, ByVal ShortField As String, ByVal WithShort As Boolean) As Model.CDM.Buyer.BuyerInfo
            Dim Cond As String = " and (" & CodeField & "=@p0 or " & NameField & "=@p0" & If(WithShort, " or " & ShortField & "=@p0", "") & ") " & Filter
            Return ModelLoader.LoadFirst(Of Model.CDM.Buyer.BuyerInfo)(MessageSqlDataTable(SqlName, CodeOrName, Cond))
        End Function

        ''' <summary>
        ''' Runs one command; one that touches no row, or fails, gives False with its reason in ReErr.
        ''' </summary>
        Private Shared Function Run(ByVal Code As String, ByRef ReErr As String, ByVal Sql As String, ByVal ParamArray Values As Object()) As Boolean
            Try
                If DbHelper.Execute(Sql, Values) > 0 Then Return True
                ReErr = "代号 " & Code & " 不存在！"
            Catch ex As Exception
                ReErr = ex.Message
            End Try
            Return False
        End Function
#End Region
    End Class
End Namespace
