''' <summary>
''' Fills Model objects from the rows of a DataTable: each property takes the column of its name,
''' matched ignoring case; a DBNull leaves the property as it is.
''' </summary>
Public NotInheritable Class ModelLoader
    Private Sub New()
    End Sub

    Public Shared Function Load(Of T As New)(ByVal Row As DataRow) As T
        Dim Info As New T
        For Each Prop As Reflection.PropertyInfo In GetType(T).GetProperties()
            If Not Prop.CanWrite OrElse Not Row.Table.Columns.Contains(Prop.Name) Then Continue For
            Dim Value As Object = Row(Prop.Name)
            If Value Is DBNull.Value Then Continue For
            Dim Target As Type = If(Nullable.GetUnderlyingType(Prop.PropertyType), Prop.PropertyType)
            Prop.SetValue(Info, If(Target.IsInstanceOfType(Value), Value, Convert.ChangeType(Value, Target)))
        Next
        Return Info
    End Function

    Public Shared Function LoadCollection(Of T As New, C As {ObjectCollection(Of T), New})(ByVal Dtab As DataTable) As C
        Dim Items As New C
        If Dtab IsNot Nothing Then
            For Each Row As DataRow In Dtab.Rows
                Items.Add(Load(Of T)(Row))
            Next
        End If
        Return Items
    End Function

    Public Shared Function LoadCollection(Of T As New)(ByVal Dtab As DataTable) As ObjectCollection(Of T)
        Return LoadCollection(Of T, ObjectCollection(Of T))(Dtab)
    End Function

    ''' <summary>
    ''' The first row's object, or Nothing for an empty table.
    ''' </summary>
    Public Shared Function LoadFirst(Of T As {Class, New})(ByVal Dtab As DataTable) As T
        If Dtab Is Nothing OrElse Dtab.Rows.Count = 0 Then Return Nothing
        Return Load(Of T)(Dtab.Rows(0))
    End Function
End Class
