Imports DbHelperSQL
Namespace INV.BaseSetting
    ''' <summary>
    ''' What the base setting classes share. A filter is a condition with or without a leading "and";
    ''' an empty one takes every row.
    ''' </summary>
    Friend Module BaseSettingDb
        Friend Function Cond(ByVal Filter As String) As String
            Filter = Text.RegularExpressions.Regex.Replace(If(Filter, ""), "^\s*and\s+", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return If(Filter.Trim() = "", "", " and (" & Filter & ")")
        End Function

        Friend Function Load(Of T As New, C As {ObjectCollection(Of T), New})(ByVal Sql As String, ByVal ParamArray Values As Object()) As C
            Return ModelLoader.LoadCollection(Of T, C)(DbHelper.Query(Sql, Values))
        End Function

        ''' <summary>
        ''' Runs one command: True when it touched a row; otherwise ReErr takes Missing or the error.
        ''' </summary>
        Friend Function Run(ByRef ReErr As String, ByVal Missing As String, ByVal Op As DbOperation) As Boolean
            Try
                If DbHelper.Execute(Op.Sql, Op.Values) > 0 Then Return True
                ReErr = Missing
            Catch ex As Exception
                ReErr = ex.Message
            End Try
            Return False
        End Function

        Friend Function Result(ByVal Ok As Boolean) As ExecResult
            Return If(Ok, ExecResult.Succeed, ExecResult.Fail)
        End Function
    End Module
End Namespace
