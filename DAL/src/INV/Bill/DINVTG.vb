Imports Model.INV.Bill
Namespace INV.Bill
    ''' <summary>
    ''' TG records in INVTG, keyed by cTG01 and cTG02.
    ''' </summary>
    Public Class DINVTG
        ''' <summary>
        ''' Lines is False, so Insert only adds the row, and Update and Delete match on cTG01 and
        ''' cTG02 alone.
        ''' </summary>
        Private Shared ReadOnly T As New BillTable("INVTG", "cTG01", "cTG02", False)
        ''' <summary>
        ''' T is Shared, so every instance works through the same BillTable and holds no state of
        ''' its own.
        ''' </summary>
        Public Shared Function Create() As DINVTG
            Return New DINVTG
        End Function
        Public Function Delete(ByVal cTG01 As String, ByVal cTG02 As String, ByRef ReErr As String) As ExecResult
            Return T.Delete(cTG01, cTG02, ReErr)
        End Function
        Public Function Insert(ByVal mdl As INVTGInfo, ByRef ReErr As String) As ExecResult
            Return T.Insert(mdl, ReErr)
        End Function
        Public Function Update(ByVal mdl As INVTGInfo, ByRef ReErr As String) As ExecResult
            Return T.Update(mdl, ReErr)
        End Function
        Public Function getInfoCollection(ByVal cTG01 As String, ByVal cTG02 As String) As INVTGInfoCollection
            Return T.Load(Of INVTGInfo, INVTGInfoCollection)(cTG01, cTG02)
        End Function
        ''' <summary>
        ''' An empty or Nothing key here selects every row for that column; rows come ordered by
        ''' cTG01, then cTG02.
        ''' </summary>
        Public Function getInfoDtab(ByVal cTG01 As String, ByVal cTG02 As String) As DataTable
            Return T.Rows(cTG01, cTG02)
        End Function
    End Class
End Namespace
