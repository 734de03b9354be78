' Parses a delimited text file line by line into string arrays, rejoining pieces that a text
' qualifier wraps around delimiters. The arrays are then loaded into a DataTable of string columns
' sized to the widest line. The first array can supply column names, and rows shorter than the
' widest line leave their remaining columns DBNull.
Option Explicit On
Option Strict On

Imports System.IO

Public Class TextFile

    ''' <summary>
    ''' Reads a text file and returns the data in a datatable
    ''' </summary>
    ''' <param name="fileName">Full path to file to read</param>
    ''' <param name="hasHeaderRow">True if the first row of the file is headers</param>
    ''' <param name="delimiter">File delimiter character</param>
    ''' <param name="textQualifier">Character used to being/end a string, so that any delimiters in the string
    ''' are not used as delimiters</param>
    Public Shared Function ReadFile_ReturnDataTable(fileName As String, _
                                                    hasHeaderRow As Boolean, _
                                                    delimiter As Char, _
                                                    Optional textQualifier As Char = Nothing _
                                                    ) As DataTable
        Dim data As String
        Dim dataList As List(Of String())

        Dim fileReader As StreamReader
        ' FileShare.ReadWrite lets the file be read while another process still has it open for
        ' writing.
        fileReader = New StreamReader( _
                            New FileStream(filename, _
                                            FileMode.Open, _
                                            FileAccess.Read, _
                                            FileShare.ReadWrite))

        dataList = New List(Of String())
        Dim fieldCount As Integer = 0
        While fileReader.EndOfStream = False
            data = fileReader.ReadLine
            ' A line without the delimiter, or any line when the delimiter is the null character,
            ' becomes a one-field row.
            If delimiter <> Nothing AndAlso _
                data.Contains(delimiter) = True Then

                ' Splitting breaks at every delimiter, including those inside qualified text; the
                ' block below rejoins those pieces.
                Dim fieldData() As String = data.Split(New Char(0) {delimiter})

                ' The optional qualifier defaults to the null character, which turns the rejoining
                ' logic off.
                If textQualifier <> Nothing AndAlso _
                    data.Contains(textQualifier) = True Then

                    Dim isBuildingField As Boolean = False
                    Dim tempStringBuilder As System.Text.StringBuilder
                    Dim tempFieldValues As List(Of String)
                    tempStringBuilder = New System.Text.StringBuilder
                    tempFieldValues = New List(Of String)
                    ' For the line a,"b,c",d with delimiter , and qualifier ", the split gives a |
                    ' "b | c" | d. The piece "b starts a field holding b, and c" appends to make
                    ' b,c". Because that piece ends with the qualifier, its last character is
                    ' trimmed, so the row is a | b,c | d.
                    For Each field As String In fieldData
                        If isBuildingField = True Then
                            tempStringBuilder.Append(delimiter)
                            tempStringBuilder.Append(field)

                            ' A piece containing the qualifier anywhere ends the field. If the
                            ' qualifier is not its last character, the text is kept with the
                            ' qualifier still in it.
                            If field.Contains(textQualifier) = True Then
                                isBuildingField = False
                                If field.EndsWith(textQualifier) Then
                                    tempFieldValues.Add(tempStringBuilder.ToString.Substring(0, tempStringBuilder.Length - 1))
                                Else
                                    tempFieldValues.Add(tempStringBuilder.ToString)
                                End If
                            End If
                        ElseIf field.StartsWith(textQualifier) And field.EndsWith(textQualifier) Then
                            ' A piece quoted at both ends loses its first and last characters, so
                            ' "x" becomes x.
                            tempFieldValues.Add(field.Substring(1, field.Length - 2))
                        ElseIf field.StartsWith(textQualifier) = False And _
                            field.EndsWith(textQualifier) = False Then
                            tempFieldValues.Add(field)
                        ElseIf field.StartsWith(textQualifier) = True And _
                        field.EndsWith(textQualifier) = False Then
                            isBuildingField = True
                            tempStringBuilder.Length = 0
                            tempStringBuilder.Append(field.Substring(1))
                        Else
                            tempFieldValues.Add(field)
                        End If
                    Next
                    fieldData = tempFieldValues.ToArray()
                End If

                ' fieldCount tracks the widest row so that the table gets enough columns for every
                ' row.
                If fieldCount < fieldData.Length Then
                    fieldCount = fieldData.Length
                End If

                dataList.Add(fieldData)
            Else
                ' A one-field line still needs at least one column.
                If fieldCount < 1 Then
                    fieldCount = 1
                End If
                dataList.Add(New String() {data})
            End If
        End While
        fileReader.Close()

        Return AddArrayToDataTable(dataList, hasHeaderRow, fieldCount)

    End Function

    Private Shared Function AddArrayToDataTable(fieldValues As List(Of String()), _
                                                hasHeaderRow As Boolean, _
                                                fieldCount As Integer) As DataTable
        Dim dataTable As DataTable
        Dim dataRow As DataRow

        dataTable = New DataTable
        For i As Integer = 1 To fieldCount
            ' Columns get the default names Column1 to ColumnN, which a header row may override.
            dataTable.Columns.Add(String.Format("Column{0}", i), GetType(String))
        Next

        If hasHeaderRow = True AndAlso fieldValues.Count > 0 Then
            For index As Integer = 0 To fieldValues(0).Length - 1
                Try
                    ' Any rename that throws, such as a duplicate header name, is ignored, so that
                    ' column keeps its ColumnN name.
                    dataTable.Columns(index).ColumnName = fieldValues(0)(index)
                Catch ex As Exception

                End Try
            Next
            ' The header row is removed so it is not also loaded as data.
            fieldValues.RemoveAt(0)
        End If

        For rowIndex As Integer = 0 To fieldValues.Count - 1
            dataRow = dataTable.NewRow
            ' Only as many cells as the row has are filled.
            For columnIndex As Integer = 0 To fieldValues(rowIndex).Length - 1
                dataRow(columnIndex) = fieldValues(rowIndex)(columnIndex)
            Next
            dataTable.Rows.Add(dataRow)
        Next

        Return dataTable
    End Function

End Class
