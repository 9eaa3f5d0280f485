' Create builds a new CopyOrder on each call, and Report reads neither Filter nor Type and returns
' Nothing.
Namespace PUR.Inventory
Public Class CopyOrder

    Public Shared Function Create() As CopyOrder
        Return New CopyOrder()
    End Function


    Public Function Report(ByVal Filter As String, ByVal Type As String) As DataTable
        Return Nothing
    End Function
End Class
End Namespace
