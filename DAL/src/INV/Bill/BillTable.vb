Imports DbHelperSQL
Namespace INV.Bill
    ''' <summary>
    ''' The data calls the INV documents share, over one table whose rows a sort column and a code
    ''' column name (a document's lines also by goods and stock). An empty key selects every row.
    ''' </summary>
    Friend Class BillTable
        Private ReadOnly Name, SortCol, CodeCol, Report As String
        Private ReadOnly Keys As String()

        Public Sub New(ByVal Name As String, ByVal SortCol As String, ByVal CodeCol As String, ByVal Lines As Boolean, Optional ByVal Report As String = Nothing)
            Me.Name = Name : Me.SortCol = SortCol : Me.CodeCol = CodeCol : Me.Report = If(Report, Name)
            Keys = If(Lines, {SortCol, CodeCol, "cGoodsCode", "cStockCode"}, {SortCol, CodeCol})
        End Sub

        Public Function Rows(ByVal Sort As String, ByVal Code As String) As DataTable
            Return DbHelper.Query("select * from " & Name & " where (@p0='' or " & SortCol & "=@p0) and (@p1='' or " & CodeCol & "=@p1) order by " & SortCol & "," & CodeCol, If(Sort, ""), If(Code, ""))
        End Function

        Public Function Load(Of T As New, C As {ObjectCollection(Of T), New})(ByVal Sort As String, ByVal Code As String) As C
            Return ModelLoader.LoadCollection(Of T, C)(Rows(Sort, Code))
        End Function

        ''' <summary>
        ''' The rows that Filter, a fragment such as " and cAJ07='x'", leaves.
        ''' </summary>
        Public Function Find(Of T As New, C As {ObjectCollection(Of T), New})(ByVal Filter As String, ByVal ParamArray Values As Object()) As C
            Return ModelLoader.LoadCollection(Of T, C)(DbHelper.Query("select * from " & Name & " where 1=1 " & Filter, Values))
        End Function

        Public Function ReportDSet(ByVal Sort As String, ByVal Code As String) As DataSet
            Return DbHelper.QueryDataSet("select * from " & Report & " where " & SortCol & "=@p0 and " & CodeCol & "=@p1", Sort, Code)
        End Function

        ''' <summary>
        ''' The report rows that Filter, a whole condition, selects.
        ''' </summary>
        Public Function ReportDtab(ByVal Filter As String) As DataTable
            Return DbHelper.Query("select * from " & Report & If(String.IsNullOrEmpty(Filter), "", " where " & Filter))
        End Function

        ''' <summary>
        ''' Adds the row. A document's line takes the place of the document's row without goods,
        ''' which is its header written before its lines.
        ''' </summary>
        Public Function Insert(ByVal Info As Object, ByRef ReErr As String) As ExecResult
            Dim List As New DbOperationList
            If Keys.Length > 2 Then List.Add("delete from " & Name & " where " & SortCol & "=@p0 and " & CodeCol & "=@p1 and cGoodsCode is null", Value(Info, SortCol), Value(Info, CodeCol))
            List.Add(DbHelper.InsertOperation(Name, Info))
            Return Run(List, ReErr)
        End Function

        Public Function Update(ByVal Info As Object, ByRef ReErr As String) As ExecResult
            Return Run(New DbOperationList From {DbHelper.UpdateOperation(Name, Info, Keys)}, ReErr)
        End Function

        Public Function Delete(ByVal Sort As String, ByVal Code As String, ByRef ReErr As String) As ExecResult
            Dim List As New DbOperationList
            List.Add("delete from " & Name & " where " & SortCol & "=@p0 and " & CodeCol & "=@p1", Sort, Code)
            Return Run(List, ReErr)
        End Function

        ''' <summary>
        ''' Sort, D as yyyyMMdd and a four-digit serial one past the day's highest in the table, and
        ''' past every code in Taken.
        ''' </summary>
        Public Function NewCode(ByVal Sort As String, ByVal D As Date, Optional ByVal Taken As ICollection(Of String) = Nothing) As String
            Dim Prefix As String = Sort & D.ToString("yyyyMMdd")
            Dim Top As Object = DbHelper.ExecuteScalar("select max(right(" & CodeCol & ",4)) from " & Name & " where left(" & CodeCol & ",@p1)=@p0 and length(" & CodeCol & ")=@p1+4", Prefix, Prefix.Length)
            Dim Serial As Integer = If(Top Is Nothing, 0, CInt(Top))
            Do
                Serial += 1
            Loop While Taken IsNot Nothing AndAlso Taken.Contains(Prefix & Serial.ToString("0000"))
            Return Prefix & Serial.ToString("0000")
        End Function

        ''' <summary>
        ''' Adds Sign times the quantity of each line of the document to the stock that StockCol
        ''' names (Sign 1 posts, -1 reverses).
        ''' </summary>
        Public Function PostOperation(ByVal Sort As String, ByVal Code As String, ByVal Sign As Integer, Optional ByVal StockCol As String = "cStockCode") As DbOperation
            Return New DbOperation("insert into INV_Stock (cGoodsCode, cStockCode, iNum) select cGoodsCode, " & StockCol & ", sum(iQty)*@p2 from " & Name &
                " where " & SortCol & "=@p0 and " & CodeCol & "=@p1 and cGoodsCode is not null group by cGoodsCode, " & StockCol &
                " on conflict (cGoodsCode, cStockCode) do update set iNum=INV_Stock.iNum+excluded.iNum", Sort, Code, Sign)
        End Function

        Public Function Post(ByVal Sort As String, ByVal Code As String, ByVal bCheckBool As Boolean, ByRef ReErr As String) As Boolean
            Return DbHelper.ExecuteList(New DbOperationList From {PostOperation(Sort, Code, If(bCheckBool, 1, -1))}, ReErr)
        End Function

        ''' <summary>
        ''' Succeed when the commands touched a row; otherwise Fail, with the reason in ReErr.
        ''' </summary>
        Private Shared Function Run(ByVal List As DbOperationList, ByRef ReErr As String) As ExecResult
            Try
                If DbHelper.ExecuteList(List) > 0 Then Return ExecResult.Succeed
                ReErr = "记录不存在！"
            Catch ex As Exception
                ReErr = ex.Message
            End Try
            Return ExecResult.Fail
        End Function

        Private Shared Function Value(ByVal Info As Object, ByVal Prop As String) As Object
            Return Info.GetType().GetProperty(Prop).GetValue(Info)
        End Function
    End Class
End Namespace
