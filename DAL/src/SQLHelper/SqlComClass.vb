Imports DbHelperSQL
Namespace SQLHelper
    ''' <summary>
    ''' The general data calls of the business layer. Each module's own calls are in the files
    ''' SqlComClass.*.vb beside this one.
    ''' </summary>
    Partial Public Class SqlComClass
        ''' <summary>
        ''' Runs the named query kept in SysMessageSql. In its text, @p0, @p1, ... take the values
        ''' passed as parameters, and {0}, {1}, ... take them as SQL text (filter fragments). Values
        ''' that a caller leaves out at the end are taken as "".
        ''' </summary>
        Public Shared Function MessageSqlDataSet(ByVal SqlName As String, ByVal ParamArray Values As Object()) As DataSet
            Dim SqlText As String = CStr(DbHelper.ExecuteScalar("select SqlText from SysMessageSql where SqlName=@p0", SqlName))
            If SqlText Is Nothing Then Throw New ArgumentException("No query is named " & SqlName & ".", NameOf(SqlName))
            Dim Used As Integer = Text.RegularExpressions.Regex.Matches(SqlText, "\{(\d+)\}|@p(\d+)").Cast(Of Text.RegularExpressions.Match)().
                Select(Function(m) CInt(m.Groups(1).Value & m.Groups(2).Value) + 1).DefaultIfEmpty(0).Max()
            If Values.Length < Used Then Values = Values.Concat(Enumerable.Repeat(Of Object)("", Used - Values.Length)).ToArray()
            Dim Texts As Object() = Values.Select(Function(v) If(v Is Nothing, "", v.ToString())).ToArray()
            Return DbHelper.QueryDataSet(String.Format(SqlText, Texts), Values)
        End Function

        Public Shared Function MessageSqlDataTable(ByVal SqlName As String, ByVal ParamArray Values As Object()) As DataTable
            Return MessageSqlDataSet(SqlName, Values).Tables(0)
        End Function

        Public Shared Function getDataTable(ByVal Sql As String) As DataTable
            Return DbHelper.Query(Sql)
        End Function

        ''' <summary>
        ''' The value of the database function named, called with the values passed.
        ''' </summary>
        Public Shared Function GetProcValue(ByVal ProcName As String, ByVal ParamArray Values As Object()) As String
            Dim Marks As String = String.Join(",", Values.Select(Function(v, i) "@p" & i))
            Return Convert.ToString(DbHelper.ExecuteScalar("select " & ProcName & "(" & Marks & ")", Values))
        End Function
    End Class
End Namespace
