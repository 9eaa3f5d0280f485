' getQueryInfoCollection returns Nothing, while insert, delete, update and Filter return True
' without touching the collection or name they are given.
Imports CustomCommon
Namespace Query.Common
Public Class QueryInfo
    Public Shared Function Create() As QueryInfo
        Return New QueryInfo()
    End Function

    Public Function getQueryInfoCollection(Optional ByVal Filter As String = "") As Model.Query.Common.QueryInfoCollection

        Return Nothing
    End Function

    Public Function insert(ByVal viList As ObjectCollection(Of Model.Query.Common.QueryInfo)) As Boolean

        Return True
    End Function

    Public Function delete(ByVal cQueryName As String) As Boolean
       
        Return True
    End Function

    Public Function update(ByVal viList As Model.Query.Common.QueryInfoCollection) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Neither cQueryName nor FrmID is read, so the True result does not depend on which form or
    ''' query is named.
    ''' </summary>
    Public Function Filter(ByVal cQueryName As String, ByVal FrmID As String) As Boolean
        Return True

    End Function
End Class
End Namespace
