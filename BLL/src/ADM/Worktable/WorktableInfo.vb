Imports CustomCommon
Imports DAL.SQLHelper
Namespace ADM.Worktable
Public Class WorktableInfo

#Region "Create"
    ''' <summary>
    ''' The class has no members besides this factory, which returns a new instance.
    ''' </summary>
    Public Shared Function Create() As WorktableInfo
        Return New WorktableInfo
    End Function
#End Region


End Class
End Namespace
