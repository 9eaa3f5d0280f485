' Serves purchase request orders keyed by order sort and order code. Each lookup, code-generation
' and report method returns Nothing, including both getReportDtab overloads and
' getReportDetailsDtab. Insert, update and delete return True. None of them reads its parameters
' or writes ReErr, so callers should guard against Nothing before using any returned collection or
' table.
Imports CustomCommon
Imports CustomCommon.Entity
Imports BLL.Sequence
Imports CustomCommon.CustomAttribute
Namespace PUR.Request
Public Class RequestInfo

    Public Shared Function Create() As RequestInfo
        Return New RequestInfo()
    End Function

    Public Function getInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Request.RequestInfo)

        Return Nothing
    End Function

    Public Function getInfo(ByVal OrderSort As String, ByVal OrderCode As String, Optional ByVal Filter As String = "") As Model.PUR.Request.RequestInfo

        Return Nothing
    End Function

    Public Function insert(ByVal os As Model.PUR.Request.RequestInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    Public Function update(ByVal OrderSort As String, ByVal OrderCode As String, ByVal os As Model.PUR.Request.RequestInfo, ByRef ReErr As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Code and Code1 are not read, so the True result does not depend on which order is named.
    ''' </summary>
    Public Function delete(ByVal Code As String, ByVal Code1 As String, ByRef ReErr As String) As Boolean

        Return True
    End Function


    Public Function getNewOrderCode(ByVal Sort As String, Optional ByVal D As Date = Nothing) As String
       
        Return Nothing
    End Function

    Public Function getDSInfoCollection(Optional ByVal Filter As String = "") As ObjectCollection(Of Model.PUR.Request.RequestDetailsInfo)

        Return Nothing
    End Function

    Public Function Report(ByVal Filter As String) As DataTable
        Return Nothing
    End Function

    Public Function SumReport(ByVal Filter As String) As DataTable
        Return Nothing
    End Function

    ''' <summary>
    ''' A call with one String argument resolves to this overload, and the two-string form below
    ''' resolves for a single order key; both return Nothing.
    ''' </summary>
    Public Function getReportDtab(ByVal Filter As String) As DataTable

        Return Nothing
    End Function
    Public Function getReportDtab(ByVal OrderSort As String, ByVal OrderCode As String) As DataTable
        
        Return Nothing
    End Function
    ''' <summary>
    ''' Takes the same order key as the header overload above and likewise returns Nothing.
    ''' </summary>
    Public Function getReportDetailsDtab(ByVal OrderSort As String, ByVal OrderCode As String) As DataTable
        
        Return Nothing
    End Function
End Class
End Namespace
