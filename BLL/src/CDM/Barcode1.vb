Imports CustomCommon
Imports DAL.SQLHelper
Namespace CDM
''' <summary>
''' Stateless wrapper over DAL Barcode1. Each method builds a fresh DAL object, and both read
''' methods map rows with the same LoadCollection into a Barcode1InfoCollection.
''' </summary>
Public Class Barcode1

#Region "Create"
    Public Shared Function Create() As Barcode1
        Return New Barcode1
    End Function
#End Region
#Region "默认类型获取，新增，更新，删除"
    Public Function getBarcode1InfoCollection(Optional ByVal cMC01 As String = "") As Model.CDM.Barcode.Barcode1InfoCollection

        Dim dao As DAL.CDM.Barcode.Barcode1 = DAL.CDM.Barcode.Barcode1.Create()

        ' Runs "GetBarcode1" with cMC01. An omitted cMC01 is sent as an empty string.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("GetBarcode1", cMC01)

        Return dao.LoadCollection(dt)

    End Function
    Public Function getInfo(Optional ByVal Filter As String = "") As Model.CDM.Barcode.Barcode1InfoCollection

        Dim dao As DAL.CDM.Barcode.Barcode1 = DAL.CDM.Barcode.Barcode1.Create()

        ' Uses a different message, "Getbarcode1Inf", with Filter. The two read methods can
        ' therefore return different row sets in the same collection type.
        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("Getbarcode1Inf", Filter)

        Return dao.LoadCollection(dt)

    End Function
    Public Function Delete(ByVal cstr01 As String, ByVal cstr02 As String) As ExecResult
        Dim dal As DAL.CDM.Barcode.Barcode1 = Global.DAL.CDM.Barcode.Barcode1.Create()
        ' Both key strings go to the DAL Delete unchanged, and its ExecResult is returned as is.
        Return dal.Delete(cstr01, cstr02)

    End Function
    Public Sub Delete()
    End Sub
    Public Function Insert(ByVal mdl As Model.CDM.Barcode.Barcode1Info) As ExecResult

        Dim dal As DAL.CDM.Barcode.Barcode1 = Global.DAL.CDM.Barcode.Barcode1.Create()
        Return dal.Insert(mdl)


    End Function
    Public Function MaxRowNum() As Integer


        Return 0
    End Function
#End Region

#Region "序列"
#End Region

End Class
End Namespace
