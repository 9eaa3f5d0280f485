Imports System.Configuration
Imports Npgsql
''' <summary>
''' The database connection that every layer uses. The environment variable ERP_CONNECTION
''' overrides the connection string named ERP in the host program's config file.
''' </summary>
Public Class General
    Public Shared ReadOnly Property ConnectionString As String
        Get
            Dim Env As String = Environment.GetEnvironmentVariable("ERP_CONNECTION")
            If Not String.IsNullOrEmpty(Env) Then Return Env
            Dim Setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("ERP")
            If Setting Is Nothing Then Throw New ConfigurationErrorsException("No ERP connection string is set.")
            Return Setting.ConnectionString
        End Get
    End Property

    Public Shared Function getData(ByVal Sql As String) As DataTable
        Dim Dtab As New DataTable
        Using Conn As New NpgsqlConnection(ConnectionString), Adapter As New NpgsqlDataAdapter(Sql, Conn)
            Adapter.Fill(Dtab)
        End Using
        Return Dtab
    End Function
End Class
