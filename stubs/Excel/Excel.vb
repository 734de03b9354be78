' Stand-in for Microsoft.Office.Interop.Excel (Excel through COM, which can't be had here).
' Only the members that 001's Excel.vb calls: Application, Workbooks.Open, Worksheets/Sheets,
' Worksheet.Name and UsedRange, Range.NumberFormat and Value, ActiveWorkbook.Close and Quit.
' The workbook (.xlsx or .xls) is read for real with the ExcelDataReader package.
Imports System.IO
Imports ExcelDataReader

''' <summary>
''' Mimics Excel interop by reading the whole workbook through ExcelDataReader when Open is called
''' and keeping each sheet's cells in memory; the workbook opened last counts as active, and Close
''' or Quit only drop workbooks from the list.
''' </summary>
Public Class Application
    Private ReadOnly _workbooks As New Workbooks(Me)

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return _workbooks
        End Get
    End Property

    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            Return _workbooks.Active
        End Get
    End Property

    ' The sheets of the active workbook, as Excel's Application.Worksheets gives them.
    Public ReadOnly Property Worksheets As Sheets
        Get
            Return If(ActiveWorkbook Is Nothing, Nothing, ActiveWorkbook.Worksheets)
        End Get
    End Property

    Public Sub Quit()
        _workbooks.Items.Clear()
    End Sub
End Class

Public Class Workbooks
    Private ReadOnly _application As Application
    Friend ReadOnly Items As New List(Of Workbook)

    Friend Sub New(application As Application)
        _application = application
    End Sub

    Friend ReadOnly Property Active As Workbook
        Get
            Return If(Items.Count = 0, Nothing, Items(Items.Count - 1))
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    ''' <summary>
    ''' UpdateLinks and ReadOnly are ignored in this stub and the file is always opened for reading
    ''' only, unlike Excel, which honours both arguments.
    ''' </summary>
    Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
        Dim book As New Workbook(Me)
        Using stream As New FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    Dim rows As New List(Of Object())
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        For i As Integer = 0 To reader.FieldCount - 1
                            row(i) = reader.GetValue(i)
                        Next
                        rows.Add(row)
                    End While
                    book.Worksheets.Items.Add(New Worksheet(reader.Name, rows))
                Loop While reader.NextResult()
            End Using
        End Using
        Items.Add(book)
        Return book
    End Function
End Class

Public Class Workbook
    Private ReadOnly _owner As Workbooks
    Private ReadOnly _sheets As New Sheets()

    Friend Sub New(owner As Workbooks)
        _owner = owner
    End Sub

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return _sheets
        End Get
    End Property

    ' The stand-in never writes the file, so SaveChanges has nothing to do.
    Public Sub Close(Optional SaveChanges As Object = Nothing)
        _owner.Items.Remove(Me)
    End Sub
End Class

Public Class Sheets
    Friend ReadOnly Items As New List(Of Worksheet)

    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property

    ' 1-based, like every Excel collection.
    Default Public ReadOnly Property Item(Index As Object) As Worksheet
        Get
            ' A sheet name that matches no sheet gives Nothing in this stub, unlike Excel, which
            ' raises an error.
            If TypeOf Index Is String Then Return Items.Find(Function(s) s.Name = CStr(Index))
            Return Items(CInt(Index) - 1)
        End Get
    End Property
End Class

Public Class Worksheet
    Private ReadOnly _name As String
    Private ReadOnly _cells As List(Of Object())

    Friend Sub New(name As String, cells As List(Of Object()))
        _name = name
        _cells = cells
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return _name
        End Get
    End Property

    ' The rectangle from the first to the last non-empty cell.
    Public ReadOnly Property UsedRange As Range
        Get
            Dim top As Integer = -1, bottom As Integer = -1, left As Integer = Integer.MaxValue, right As Integer = -1
            For r As Integer = 0 To _cells.Count - 1
                For c As Integer = 0 To _cells(r).Length - 1
                    If Not IsEmptyCell(_cells(r)(c)) Then
                        If top < 0 Then top = r
                        bottom = r
                        left = Math.Min(left, c)
                        right = Math.Max(right, c)
                    End If
                Next
            Next
            If top < 0 Then Return New Range(New Object(0, 0) {}, 0, 0)
            Dim values(bottom - top, right - left) As Object
            For r As Integer = top To bottom
                For c As Integer = left To right
                    If c < _cells(r).Length AndAlso Not IsEmptyCell(_cells(r)(c)) Then values(r - top, c - left) = _cells(r)(c)
                Next
            Next
            Return New Range(values, bottom - top + 1, right - left + 1)
        End Get
    End Property

    Private Shared Function IsEmptyCell(value As Object) As Boolean
        Return value Is Nothing OrElse TypeOf value Is DBNull OrElse (TypeOf value Is String AndAlso CStr(value).Length = 0)
    End Function
End Class

Public Class Range
    Private ReadOnly _values As Object(,)
    Private ReadOnly _rows As Integer
    Private ReadOnly _columns As Integer
    Private _numberFormat As Object = "General"

    Friend Sub New(values As Object(,), rows As Integer, columns As Integer)
        _values = values
        _rows = rows
        _columns = columns
    End Sub

    ' "@" (text) makes Value give each cell as its text.
    Public Property NumberFormat As Object
        Get
            Return _numberFormat
        End Get
        Set(value As Object)
            _numberFormat = value
        End Set
    End Property

    ' As in Excel: one cell gives its value, more give a 2-D array whose bounds start at 1.
    Public ReadOnly Property Value(Optional RangeValueDataType As Object = Nothing) As Object
        Get
            ' RangeValueDataType is ignored in this stub, unlike Excel, which uses it to choose
            ' the kind of value returned.
            If _rows * _columns <= 1 Then Return If(_rows = 0, Nothing, Cell(0, 0))
            Dim result As Array = Array.CreateInstance(GetType(Object), New Integer() {_rows, _columns}, New Integer() {1, 1})
            For r As Integer = 0 To _rows - 1
                For c As Integer = 0 To _columns - 1
                    result.SetValue(Cell(r, c), r + 1, c + 1)
                Next
            Next
            Return result
        End Get
    End Property

    Private Function Cell(row As Integer, column As Integer) As Object
        Dim v As Object = _values(row, column)
        If v IsNot Nothing AndAlso Equals(_numberFormat, "@") Then Return Convert.ToString(v, Globalization.CultureInfo.CurrentCulture)
        Return v
    End Function
End Class
