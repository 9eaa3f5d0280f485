Imports DAL.SQLHelper
Imports CustomCommon
Namespace CDM
Public Class Barcode2


#Region "Create"
    Public Shared Function Create() As Barcode2
        Return New Barcode2
    End Function
#End Region
#Region "默认类型获取，新增，更新，删除"
    Public Function getInfo(Optional ByVal Filter As String = "") As Model.CDM.Barcode.Barcode2InfoCollection

        Dim dao As DAL.CDM.Barcode.Barcode2 = DAL.CDM.Barcode.Barcode2.Create()

        Dim dt As DataTable = SqlComClass.MessageSqlDataTable("Getbarcode2Info", Filter)

        Return dao.LoadCollection(dt)

    End Function
    Public Function QueryM() As DataTable
        ' Sends "Getbarcode2Info" with no arguments and returns the first table of the data set as
        ' raw rows instead of mapped models.
        Return SqlComClass.MessageSqlDataSet("Getbarcode2Info").Tables(0)
    End Function
    Public Function Delete() As ExecResult

        Dim dao As DAL.CDM.Barcode.Barcode2 = DAL.CDM.Barcode.Barcode2.Create()

        ' No key is passed, so which rows are removed is decided by the DAL Delete alone.
        Return dao.Delete()

    End Function
    Public Function Insert(ByVal mdl As Model.CDM.Barcode.Barcode2Info) As ExecResult

        Dim dal As DAL.CDM.Barcode.Barcode2 = Global.DAL.CDM.Barcode.Barcode2.Create()
        Return dal.Insert(mdl)

    End Function
    ''' <summary>
    ''' Each stream that is not Nothing is read into a byte array sized to its Length; a 3-byte
    ''' stream gives ReDim B(2), which is three elements. A Nothing stream leaves its array Nothing,
    ''' and an empty stream gives an empty array.
    ''' </summary>
    Public Sub WritePic(ByVal strbc2id As String, ByVal fs1 As System.IO.FileStream, ByVal fs2 As System.IO.FileStream, ByVal fs3 As System.IO.FileStream, ByVal fs4 As System.IO.FileStream, ByVal fs5 As System.IO.FileStream)
        Dim B1 As Byte()
        Dim B2 As Byte()
        Dim B3 As Byte()
        Dim B4 As Byte()
        Dim B5 As Byte()

        If fs1 Is Nothing = False Then
            ' CInt throws OverflowException if a stream is longer than Integer.MaxValue bytes. The
            ' same holds for the four blocks below.
            ReDim B1(CInt(fs1.Length - 1)) '二位表示
            fs1.Read(B1, 0, CInt(fs1.Length))
        End If
        If fs2 Is Nothing = False Then
            ReDim B2(CInt(fs2.Length - 1)) '二位表示
            fs2.Read(B2, 0, CInt(fs2.Length))
        End If
        If fs3 Is Nothing = False Then
            ReDim B3(CInt(fs3.Length - 1)) '二位表示
            fs3.Read(B3, 0, CInt(fs3.Length))
        End If
        If fs4 Is Nothing = False Then
            ReDim B4(CInt(fs4.Length - 1)) '二位表示
            fs4.Read(B4, 0, CInt(fs4.Length))
        End If
        If fs5 Is Nothing = False Then
            ReDim B5(CInt(fs5.Length - 1)) '二位表示
            fs5.Read(B5, 0, CInt(fs5.Length))
        End If

        ' The streams are read but not closed or disposed here, so the caller keeps ownership. The
        ' arrays are then handed to the byte-array overload.
        WritePic(strbc2id, B1, B2, B3, B4, B5)
    End Sub
    Public Sub WritePic(ByVal strbc2id As String, ByVal B1() As Byte, ByVal B2() As Byte, ByVal B3() As Byte, _
                 ByVal B4() As Byte, ByVal B5() As Byte)
        ' Forwards the id and all five arrays, including any left Nothing, to WritePic on a new
        ' DAL object.
        Global.DAL.CDM.Barcode.Barcode2.Create().WritePic(strbc2id, B1, B2, B3, B4, B5)
    End Sub
#End Region

End Class
End Namespace
