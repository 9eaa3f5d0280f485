' getColDefine takes a relate code and a template code and returns Nothing for any pair, so
' callers must check the result before indexing it.
Imports CustomCommon
Namespace Query.Common
Public Class ColDefine
    Public Shared Function Create() As ColDefine
        Return New ColDefine()
    End Function

    Public Function getColDefine(ByVal cRelateCode As String, ByVal cTemplateCode As String) As Model.KeyValue()
       
        Return Nothing
    End Function

End Class
End Namespace
