Imports DbHelperSQL
Imports Model.CDM.Barcode
Namespace CDM
    ''' <summary>
    ''' The commands of the CDM data classes.
    ''' </summary>
    Friend Module CdmCommand
        ''' <summary>
        ''' Succeed when the command ran and touched a row.
        ''' </summary>
        Function Exec(ByVal Op As DbOperation) As ExecResult
            Try
                Return If(DbHelper.Execute(Op.Sql, Op.Values) > 0, ExecResult.Succeed, ExecResult.Fail)
            Catch ex As Exception
                Return ExecResult.Fail
            End Try
        End Function
    End Module
End Namespace
Namespace CDM.Barcode
    ''' <summary>
    ''' Barcode settings in CDM_Barcode1, keyed by cMC01 and cMC02.
    ''' </summary>
    Public Class Barcode1
        Public Shared Function Create() As Barcode1
            Return New Barcode1
        End Function
        Public Function Delete(ByVal cstr01 As String, ByVal cstr02 As String) As ExecResult
            Return Exec(New DbOperation("delete from CDM_Barcode1 where cMC01=@p0 and cMC02=@p1", cstr01, cstr02))
        End Function
        Public Function Insert(ByVal mdl As Barcode1Info) As ExecResult
            Return Exec(DbHelper.InsertOperation("CDM_Barcode1", mdl))
        End Function
        Public Function LoadCollection(ByVal dt As DataTable) As Barcode1InfoCollection
            Return ModelLoader.LoadCollection(Of Barcode1Info, Barcode1InfoCollection)(dt)
        End Function
    End Class
    ''' <summary>
    ''' Barcode pictures in CDM_Barcode2, keyed by bc2id.
    ''' </summary>
    Public Class Barcode2
        Public Shared Function Create() As Barcode2
            Return New Barcode2
        End Function
        ''' <summary>
        ''' Deletes every row.
        ''' </summary>
        Public Function Delete() As ExecResult
            Return Exec(New DbOperation("delete from CDM_Barcode2"))
        End Function
        Public Function Insert(ByVal mdl As Barcode2Info) As ExecResult
            Return Exec(DbHelper.InsertOperation("CDM_Barcode2", mdl))
        End Function
        Public Function LoadCollection(ByVal dt As DataTable) As Barcode2InfoCollection
            Return ModelLoader.LoadCollection(Of Barcode2Info, Barcode2InfoCollection)(dt)
        End Function
        ''' <summary>
        ''' Stores the pictures on the row of bc2id; a picture that is Nothing stays as it is.
        ''' </summary>
        Public Sub WritePic(ByVal bc2id As String, ByVal ParamArray Pics As Byte()())
            DbHelper.Execute("update CDM_Barcode2 set Pic1=coalesce(@p1,Pic1),Pic2=coalesce(@p2,Pic2),Pic3=coalesce(@p3,Pic3)," &
            "Pic4=coalesce(@p4,Pic4),Pic5=coalesce(@p5,Pic5) where bc2id=@p0", New Object() {bc2id}.Concat(Pics).ToArray())
        End Sub
    End Class
End Namespace
