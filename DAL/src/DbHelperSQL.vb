Imports Npgsql
Namespace Global.DbHelperSQL
    ''' <summary>
    ''' One SQL command with its values. In the text, @p0, @p1, ... stand for Values(0), Values(1), ...
    ''' </summary>
    Public Class DbOperation
        Public Property Sql As String
        Public Property Values As Object()
        Public Sub New(ByVal Sql As String, ByVal ParamArray Values As Object())
            Me.Sql = Sql
            Me.Values = Values
        End Sub
    End Class

    ''' <summary>
    ''' Commands that DbHelper.ExecuteList runs in one transaction.
    ''' </summary>
    Public Class DbOperationList
        Inherits List(Of DbOperation)
        Public Overloads Sub Add(ByVal Sql As String, ByVal ParamArray Values As Object())
            Add(New DbOperation(Sql, Values))
        End Sub
    End Class

    ''' <summary>
    ''' Queries and commands on the connection that CustomCommon.General names, with their values
    ''' passed as parameters @p0, @p1, ...
    ''' </summary>
    Public NotInheritable Class DbHelper
        Private Sub New()
        End Sub

        Private Shared Function NewCommand(ByVal Conn As NpgsqlConnection, ByVal Op As DbOperation) As NpgsqlCommand
            Dim Cmd As New NpgsqlCommand(Op.Sql, Conn)
            If Op.Values IsNot Nothing Then
                For i As Integer = 0 To Op.Values.Length - 1
                    Cmd.Parameters.AddWithValue("p" & i, If(Op.Values(i), DBNull.Value))
                Next
            End If
            Return Cmd
        End Function

        Public Shared Function Query(ByVal Sql As String, ByVal ParamArray Values As Object()) As DataTable
            Dim Dtab As New DataTable
            Using Conn As New NpgsqlConnection(CustomCommon.General.ConnectionString)
                Using Adapter As New NpgsqlDataAdapter(NewCommand(Conn, New DbOperation(Sql, Values)))
                    Adapter.Fill(Dtab)
                End Using
            End Using
            Return Dtab
        End Function

        ''' <summary>
        ''' One table for each statement of the SQL.
        ''' </summary>
        Public Shared Function QueryDataSet(ByVal Sql As String, ByVal ParamArray Values As Object()) As DataSet
            Dim Dset As New DataSet
            Using Conn As New NpgsqlConnection(CustomCommon.General.ConnectionString)
                Using Adapter As New NpgsqlDataAdapter(NewCommand(Conn, New DbOperation(Sql, Values)))
                    Adapter.Fill(Dset)
                End Using
            End Using
            Return Dset
        End Function

        Public Shared Function ExecuteScalar(ByVal Sql As String, ByVal ParamArray Values As Object()) As Object
            Using Conn As New NpgsqlConnection(CustomCommon.General.ConnectionString)
                Conn.Open()
                Dim Value As Object = NewCommand(Conn, New DbOperation(Sql, Values)).ExecuteScalar()
                Return If(Value Is DBNull.Value, Nothing, Value)
            End Using
        End Function

        ''' <summary>
        ''' Returns the number of rows the command touched.
        ''' </summary>
        Public Shared Function Execute(ByVal Sql As String, ByVal ParamArray Values As Object()) As Integer
            Dim List As New DbOperationList
            List.Add(Sql, Values)
            Return ExecuteList(List)
        End Function

        ''' <summary>
        ''' Runs every command in one transaction and returns the rows they touched; on an error
        ''' nothing is kept and the error is thrown.
        ''' </summary>
        Public Shared Function ExecuteList(ByVal List As DbOperationList) As Integer
            Dim Count As Integer = 0
            Using Conn As New NpgsqlConnection(CustomCommon.General.ConnectionString)
                Conn.Open()
                Using Tran As NpgsqlTransaction = Conn.BeginTransaction()
                    For Each Op As DbOperation In List
                        Count += NewCommand(Conn, Op).ExecuteNonQuery()
                    Next
                    Tran.Commit()
                End Using
            End Using
            Return Count
        End Function

        ''' <summary>
        ''' As ExecuteList, with the error's message in ReErr and False in place of the exception.
        ''' </summary>
        Public Shared Function ExecuteList(ByVal List As DbOperationList, ByRef ReErr As String) As Boolean
            Try
                ExecuteList(List)
                Return True
            Catch ex As Exception
                ReErr = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' An INSERT of the columns of Table named as Info's properties, with their values.
        ''' </summary>
        Public Shared Function InsertOperation(ByVal Table As String, ByVal Info As Object) As DbOperation
            Dim Cols As List(Of Reflection.PropertyInfo) = Columns(Table, Info)
            Dim Names As String = String.Join(",", Cols.Select(Function(p) p.Name))
            Dim Marks As String = String.Join(",", Cols.Select(Function(p, i) "@p" & i))
            Return New DbOperation("insert into " & Table & " (" & Names & ") values (" & Marks & ")", Cols.Select(Function(p) p.GetValue(Info)).ToArray())
        End Function

        ''' <summary>
        ''' An UPDATE of the row of Table whose Keys equal Info's, setting the other columns named as
        ''' Info's properties.
        ''' </summary>
        Public Shared Function UpdateOperation(ByVal Table As String, ByVal Info As Object, ByVal ParamArray Keys As String()) As DbOperation
            Dim Cols As List(Of Reflection.PropertyInfo) = Columns(Table, Info)
            Dim SetCols = Cols.Where(Function(p) Not Keys.Contains(p.Name, StringComparer.OrdinalIgnoreCase)).ToList()
            Dim KeyCols = Cols.Where(Function(p) Keys.Contains(p.Name, StringComparer.OrdinalIgnoreCase)).ToList()
            Dim Sql As String = "update " & Table & " set " & String.Join(",", SetCols.Select(Function(p, i) p.Name & "=@p" & i)) &
                " where " & String.Join(" and ", KeyCols.Select(Function(p, i) p.Name & "=@p" & (SetCols.Count + i)))
            Return New DbOperation(Sql, SetCols.Concat(KeyCols).Select(Function(p) p.GetValue(Info)).ToArray())
        End Function

        Private Shared ReadOnly TableColumns As New Dictionary(Of String, HashSet(Of String))(StringComparer.OrdinalIgnoreCase)

        Private Shared Function Columns(ByVal Table As String, ByVal Info As Object) As List(Of Reflection.PropertyInfo)
            Dim Names As HashSet(Of String) = Nothing
            SyncLock TableColumns
                If Not TableColumns.TryGetValue(Table, Names) Then
                    Names = New HashSet(Of String)(Query("select * from " & Table & " where 1=0").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName), StringComparer.OrdinalIgnoreCase)
                    TableColumns(Table) = Names
                End If
            End SyncLock
            Return Info.GetType().GetProperties().Where(Function(p) p.CanRead AndAlso Names.Contains(p.Name)).ToList()
        End Function
    End Class
End Namespace
