Imports DbHelperSQL

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database, laid anew from DAL's Schema.sql once per run.
''' </summary>
Public Module TestDb
    ''' <summary>
    ''' The Lazy runs the schema script at most once per process, however many test classes call
    ''' Init. Parallel runs are disabled because all tests share this database.
    ''' </summary>
    Private ReadOnly Fresh As New Lazy(Of Boolean)(Function()
                                                       Dim Sql As String = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))
                                                       DbHelper.Execute(Sql)
                                                       Return True
                                                   End Function)

    Public Sub Init()
        ' Reading Value is what triggers the script.
        Dim Done As Boolean = Fresh.Value
    End Sub
End Module
