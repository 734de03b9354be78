Public Class CommonMethods
    ''' <summary>
    ''' A new column of the given type whose value starts at defaultValue on every row.
    ''' </summary>
    Public Shared Function AddDataColumn(ByVal columnName As String, ByVal dataType As Type, ByVal defaultValue As Object) As DataColumn
        Dim col As New DataColumn(columnName, dataType)
        col.DefaultValue = defaultValue
        Return col
    End Function
End Class
