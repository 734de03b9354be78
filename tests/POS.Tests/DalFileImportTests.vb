' Checks the two readers the import wizard builds on: TextFile parses a delimited file into a
' DataTable, and Excel lists a workbook's sheets and imports one of them. WriteWorkbook builds the
' workbook on the fly with the Open XML SDK, and DalFormsTests reuses it for the wizard's xlsx
' case.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports CalteTia.Business.DAL

' The import wizard's two sources: a delimited text file and an Excel workbook.
Public Class DalFileImportTests

    <Fact>
    Public Sub TextFile_ReadsQualifiedFieldsAndHeaderNames()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"Sku,Description,Price", "A1,""Cup, large"",2.50", "B2,Plate,", "C3"})
        ' True takes the first line as column names; comma is the delimiter and the double quote
        ' the text qualifier.
        Dim dt As DataTable = TextFile.ReadFile_ReturnDataTable(file, True, ","c, """"c)
        Assert.Equal({"Sku", "Description", "Price"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        ' The quoted comma stays inside its field. A trailing empty field reads as an empty
        ' string, while the columns missing from the short last line read as DBNull.
        Assert.Equal(3, dt.Rows.Count)
        Assert.Equal("Cup, large", dt.Rows(0)("Description"))
        Assert.Equal("", dt.Rows(1)("Price"))
        Assert.Equal("C3", dt.Rows(2)(0))
        Assert.True(IsDBNull(dt.Rows(2)(1)))
    End Sub

    <Fact>
    Public Sub Excel_ListsSheetsAndImportsTheChosenOne()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        WriteWorkbook(file, {"Notes", "Items"}, {({({"only", ""})}).ToList(),
                                                 ({({"Sku", "Qty"}), ({"A1", "4"}), ({"B2", ""})}).ToList()})
        Assert.Equal({"Notes", "Items"}, CalteTia.Business.DAL.Excel.GetSheets(file).ToArray())

        ' With a header, the first row supplies the column names and two data rows remain; the
        ' empty Qty cell reads as DBNull.
        Dim dt As DataTable = CalteTia.Business.DAL.Excel.ImportDataFromExcel(file, "Items", True)
        Assert.Equal({"Sku", "Qty"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal("4", dt.Rows(0)("Qty"))
        Assert.True(IsDBNull(dt.Rows(1)("Qty")))

        ' Without a header, columns are named Col1 onward and the header row becomes the first of
        ' three rows.
        Dim noHeader As DataTable = CalteTia.Business.DAL.Excel.ImportDataFromExcel(file, "Items", False)
        Assert.Equal("Col1", noHeader.Columns(0).ColumnName)
        Assert.Equal(3, noHeader.Rows.Count)
    End Sub

    ' Writes each sheet's rows as inline strings, for the workbook the test imports.
    Friend Shared Sub WriteWorkbook(file As String, names As String(), sheets As List(Of String())())
        Using doc As SpreadsheetDocument = SpreadsheetDocument.Create(file, SpreadsheetDocumentType.Workbook)
            Dim wbPart As WorkbookPart = doc.AddWorkbookPart()
            wbPart.Workbook = New Workbook(New DocumentFormat.OpenXml.Spreadsheet.Sheets())
            For i As Integer = 0 To names.Length - 1
                Dim wsPart As WorksheetPart = wbPart.AddNewPart(Of WorksheetPart)()
                Dim data As New SheetData()
                For Each values As String() In sheets(i)
                    Dim row As New Row()
                    For Each v As String In values
                        ' An empty value is written as a cell with no content, so readers see it
                        ' as empty. Other values are stored inline, so the workbook needs no
                        ' shared string table.
                        row.Append(If(v = "", New Cell(), New Cell(New InlineString(New Text(v))) With {.DataType = CellValues.InlineString}))
                    Next
                    data.Append(row)
                Next
                wsPart.Worksheet = New DocumentFormat.OpenXml.Spreadsheet.Worksheet(data)
                ' The relationship id ties the sheet entry to its worksheet part, and SheetId
                ' counts from 1. Append order fixes the sheet order that GetSheets reports.
                wbPart.Workbook.Sheets.Append(New Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = CUInt(i + 1), .Name = names(i)})
            Next
        End Using
    End Sub
End Class
