' Reads Excel workbooks through Office automation: one function lists the worksheet names and the
' other copies one named sheet's used range into a DataTable of string columns. Each call starts
' its own Excel instance, opens the file read-only, walks app.Worksheets, releases each COM
' reference through ReleaseComObject, and quits Excel before returning.
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports ExcelInterop = Microsoft.Office.Interop.Excel

Public Class Excel
    Public Shared Function GetSheets(ByVal filename As String) As List(Of String)
        Dim app As New ExcelInterop.Application
        Dim wbs As ExcelInterop.Workbooks = app.Workbooks
        wbs.Open(filename, [ReadOnly]:=True)

        Dim wb As ExcelInterop.Worksheet
        Dim wss As ExcelInterop.Sheets = app.Worksheets
        Dim list As New List(Of String)

        ' Sheets collections are 1-based, so the loop runs from 1 to Count.
        For i As Integer = 1 To wss.Count
            wb = wss(i)
            list.Add(wb.Name)
            ' Each sheet reference is released inside the loop so Excel can exit when Quit is
            ' called.
            ReleaseComObject(wb)
        Next

        ReleaseComObject(wss)
        ReleaseComObject(wbs)

        app.Quit()
        ReleaseComObject(app)

        Return list
    End Function

    ' Marshal.ReleaseComObject throws for an object that is not a COM object, as the managed Excel
    ' stand-in's objects are under Mono; those have nothing to release.
    Private Shared Sub ReleaseComObject(ByVal o As Object)
        If Marshal.IsComObject(o) Then Marshal.ReleaseComObject(o)
    End Sub

    Public Shared Function ImportDataFromExcel(ByVal filename As String, ByVal sheet As String, ByVal hasHeaderRow As Boolean) As DataTable
        Dim app As New ExcelInterop.Application
        Dim wbs As ExcelInterop.Workbooks = app.Workbooks
        wbs.Open(filename, [ReadOnly]:=True)
        ReleaseComObject(wbs)

        Dim wb As ExcelInterop.Worksheet = Nothing
        Dim wss As ExcelInterop.Sheets = app.Worksheets

        ' Exits with wb still holding the first sheet whose name equals sheet; sheets passed over
        ' are released as the loop goes.
        For i As Integer = 1 To wss.Count
            wb = wss(i)
            If wb.Name = sheet Then
                Exit For
            Else
                ReleaseComObject(wb)
            End If
        Next
        ReleaseComObject(wss)

        Dim dt As New DataTable()

        Dim range As ExcelInterop.Range = wb.UsedRange
        ' This changes only the open copy, which is closed below without saving.
        range.NumberFormat = "@" ' text
        Dim values As Array = range.Value(Missing.Value)
        ' Value is a 2-D array indexed (row, column) from 1, so x is the column count; used range
        ' A1:C5 gives a 5x3 array and x = 3.
        Dim x As Integer = UBound(values, 2)
        For i As Integer = 1 To x
            If hasHeaderRow Then
                ' A blank header cell gets a generated name, e.g. blank B1 becomes "Col2"; two
                ' equal header texts make Columns.Add throw.
                dt.Columns.Add(If(values(1, i) Is Nothing, String.Format("Col{0}", i), values(1, i).ToString()), GetType(String))
            Else
                dt.Columns.Add(String.Format("Col{0}", i), GetType(String))
            End If
        Next
        ' With a header, A1:C5 yields rows 2 to 5, which is four DataRows.
        Dim startingRow As Long = If(hasHeaderRow, 2, 1)
        For j As Long = startingRow To UBound(values, 1)
            Dim dr As DataRow = dt.NewRow()
            For ii As Integer = 1 To x
                ' DataRow columns are 0-based while the array is 1-based, hence ii - 1; empty
                ' cells become DBNull.
                dr(ii - 1) = If(values(j, ii) IsNot Nothing, values(j, ii).ToString(), DBNull.Value)
            Next
            dt.Rows.Add(dr)
        Next

        ReleaseComObject(range)
        ReleaseComObject(wb)

        Dim wbk As ExcelInterop.Workbook = app.ActiveWorkbook
        ' False closes without saving, so the text format set above never reaches the file.
        wbk.Close(False)
        ReleaseComObject(wbk)
        app.Quit()
        ReleaseComObject(app)

        Return dt
    End Function
End Class
