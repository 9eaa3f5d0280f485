Imports DAL.SQLHelper
Imports CustomCommon
Namespace CDM
Public Class BillPF
#Region "Create"
    Public Shared Function Create() As BillPF
        Return New BillPF
    End Function
#End Region
#Region "默认类型获取，新增，更新，删除"
    ''' <summary>
    ''' cPF01 is the only argument sent with "GetBillPF", while getInfo sends a free filter with
    ''' "GetBillPF1". Both pass their rows to the same LoadCollection.
    ''' </summary>
    Public Function getBillPFInfoCollection(Optional ByVal cPF01 As String = "") As Model.CDM.BillPF.BillPFInfoCollection

        Dim dao As DAL.CDM.BillPF.BillPF = DAL.CDM.BillPF.BillPF.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetBillPF", cPF01)

        Return dao.LoadCollection(dt)

    End Function
    Public Function getInfo(Optional ByVal Filter As String = "") As Model.CDM.BillPF.BillPFInfoCollection

        Dim dao As DAL.CDM.BillPF.BillPF = DAL.CDM.BillPF.BillPF.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetBillPF1", Filter)

        Return dao.LoadCollection(dt)

    End Function
    ''' <summary>
    ''' Turns a sort prefix into the first code for that sort. getNewOrderCode_byOrderSort uses the
    ''' same OrderSortNewCode call to advance an existing code.
    ''' </summary>
    Public Function getStartCode(ByVal Sort As String) As String
        Return SqlComClass.OrderSortNewCode(Sort)
    End Function
    Public Function getNewOrderCode_byOrderSort(ByVal OrderCodeList As ObjectCollection(Of String), ByVal PCode As String, _
                                           Optional ByVal datevalue As Date = Nothing) As String

        Dim mdtab As String = "CDM_WHBillPF"
        ' Looks up the highest existing code for PCode in CDM_WHBillPF.
        Dim EndCode As String = SqlComClass.OrderSortMaxCode(mdtab, PCode)

        ' An empty or Nothing maximum means the sort has no documents yet, so numbering starts
        ' from PCode. Otherwise the next code is derived from the last one.
        If String.IsNullOrEmpty(EndCode) Then
            Return getStartCode(PCode)
        Else
            Return SqlComClass.OrderSortNewCode(EndCode)
        End If
    End Function

    ''' <summary>
    ''' Delete, Insert and Update each forward to a new DAL BillPF object and return its ExecResult.
    ''' Unlike ARP.OrderSort, they write no log entry.
    ''' </summary>
    Public Function Delete(ByVal cstr01 As String, ByVal cstr02 As String) As ExecResult
        Dim dal As DAL.CDM.BillPF.BillPF = Global.DAL.CDM.BillPF.BillPF.Create()
        Return dal.Delete(cstr01, cstr02)


    End Function
    Public Function Insert(ByVal mdl As Model.CDM.BillPF.BillPFInfo) As ExecResult

        Dim dal As DAL.CDM.BillPF.BillPF = Global.DAL.CDM.BillPF.BillPF.Create()
        Return dal.Insert(mdl)

    End Function
    Public Function Update(ByVal mdl As Model.CDM.BillPF.BillPFInfo) As ExecResult
        Dim dal As DAL.CDM.BillPF.BillPF = Global.DAL.CDM.BillPF.BillPF.Create()
        Return dal.Update(mdl)

    End Function

    ''' <summary>
    ''' These four have no body, so each returns False, the Boolean default, for any input.
    ''' </summary>
    Public Function ReSalOrderBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal OrderType As String) As Boolean
    End Function
    Public Function RePurOrderBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal OrderType As String) As Boolean
    End Function
    Public Function ReInvOrderBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal OrderType As String) As Boolean
    End Function
    Public Function ReARPOrderBool(ByVal OrderSort As String, ByVal OrderCode As String, ByVal OrderType As String) As Boolean
    End Function

#End Region

End Class
End Namespace
