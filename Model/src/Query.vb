Imports CustomCommon
Namespace Query.Common
    Public Class QueryInfo
    End Class
    ''' <summary>
    ''' Adds nothing to ObjectCollection(Of QueryInfo), and QueryInfo itself declares no members.
    ''' </summary>
    Public Class QueryInfoCollection
        Inherits ObjectCollection(Of QueryInfo)
    End Class
End Namespace
