''' <summary>
''' Writes a table as comma-separated text: a header line of column names, then one line a row.
''' A value holding a comma, quote or line break is quoted, with its quotes doubled.
''' </summary>
Public Class Exporter
    Public Function CsvFromDatatable(ByVal dt As DataTable) As String
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(String.Join(",", dt.Columns.Cast(Of DataColumn)().Select(Function(c) CsvValue(c.ColumnName))))
        For Each row As DataRow In dt.Rows
            sb.AppendLine(String.Join(",", row.ItemArray.Select(Function(v) CsvValue(v.ToString()))))
        Next
        Return sb.ToString()
    End Function

    Private Function CsvValue(ByVal value As String) As String
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function
End Class
