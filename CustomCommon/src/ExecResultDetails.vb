Public Enum ExecResultType
    SucceedType = 0
    FailType = 1
End Enum
''' <summary>
''' An ExecResult with its kind as Type, for callers that test the kind of a result.
''' </summary>
Public Class ExecResultDetails
    Public Property Type As ExecResultType
    Public Sub New(ByVal Result As ExecResult)
        Type = If(Result = ExecResult.Succeed, ExecResultType.SucceedType, ExecResultType.FailType)
    End Sub
End Class
