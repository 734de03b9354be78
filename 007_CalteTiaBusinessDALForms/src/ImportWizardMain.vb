' A form that lets the user choose an Excel or text file, set delimiter and qualifier options, and
' see a preview of the parsed rows in a grid. Browsing picks the file, sets which options apply
' and loads the preview, and the Preview button reloads it. Next passes the grid's current
' DataSource and the mapping table given to the constructor on to ImportWizardColumnMapping. That
' form's StartImport event is re-raised from here, so callers of this wizard can handle the
' import.
Imports System.IO
Imports System.Text
Public Class ImportWizardMain
    Inherits System.Windows.Forms.Form

#Region " Old Code "
    ''Vars
    Private _fileFilter As String = "Excel Files(*.xls;*.xlsx)|*.xls;*.xlsx|Text Files (*.txt;*.csv)|*.txt;*.csv"

    ''Form
    Public Sub New(ByRef dtMapProperties As DataTable)
        MyBase.New()
        'InitializeComponent
        InitializeComponent()

        ' Kept for btnNext_Click, which passes it on to the column mapping dialog.
        _dtMapProperties = dtMapProperties
    End Sub

    'Delimited
    Private Sub rdoAlignDelimited_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoAlignDelimited.CheckedChanged
        ' Delimited turns on the separator, header and qualifier controls, and any other alignment
        ' turns them off.
        grpSep.Enabled = rdoAlignDelimited.Checked
        chkFirstRowIsHeader.Enabled = grpSep.Enabled
        lblQualifier.Enabled = grpSep.Enabled
        cboQualifier.Enabled = grpSep.Enabled
    End Sub

    Private Sub Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblFileTypeSelected.Text = Nothing
        cboQualifier.SelectedIndex = 1
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim dialog As New OpenFileDialog()
        dialog.Title = "File to Import"
        dialog.Multiselect = False
        dialog.Filter = _fileFilter
        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFile.Text = dialog.FileName
            Dim fi As New FileInfo(dialog.FileName)
            ' The extension check ignores case, so ".XLSX" counts as Excel and turns the text
            ' options off.
            EnableTextOptions(Not (fi.Extension.ToLower = ".xls" OrElse fi.Extension.ToLower = ".xlsx"))
            lblFileTypeSelected.Text = If(fi.Extension.ToLower = ".xls" OrElse fi.Extension.ToLower = ".xlsx", "Excel file selected.", "Text file selected.")
            btnNext.Enabled = True
            btnPreview.Enabled = True

            ' The preview loads as soon as a file is chosen, so Next can use the grid's data
            ' without a separate Preview click.
            LoadPreview()
        Else
            ' Cancelling the dialog disables Next and Preview, even if a file was chosen before.
            EnableTextOptions(False)
            lblFileTypeSelected.Text = Nothing
            btnNext.Enabled = False
            btnPreview.Enabled = False
        End If
    End Sub

    Private Sub EnableTextOptions(ByVal enable As Boolean)
        grpAlignment.Enabled = enable
        grpSep.Enabled = enable
        lblQualifier.Enabled = enable
        cboQualifier.Enabled = enable
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        LoadPreview()
    End Sub

    Private Sub LoadPreview()
        'Show Loading Label / Clear Existing Data / "Flush" to show Loading Text
        lblLoading.Visible = True
        dgPreview.DataSource = Nothing
        ' Lets the loading label and the cleared grid paint before the read below blocks the UI
        ' thread.
        Application.DoEvents()

        'Read In Text File evaluating What it is.
        Dim dtData As DataTable
        ' grpAlignment is only enabled for text files (see EnableTextOptions), so it decides
        ' between the text reader and the Excel reader.
        If grpAlignment.Enabled Then
            Dim sep As Char
            If rdoSepTab.Checked Then
                sep = Microsoft.VisualBasic.vbTab
            ElseIf rdoSepSemicolon.Checked Then
                sep = ";"c
            ElseIf rdpSepComma.Checked Then
                sep = ","c
            ElseIf rdoSepSpace.Checked Then
                sep = " "c
            ElseIf rdoSepOther.Checked Then
                ' CChar keeps only the first character of the typed text, so "ab" gives 'a'.
                sep = CChar(txtSepOther.Text)
            End If

            dtData = TextFile.ReadFile_ReturnDataTable(txtFile.Text, chkFirstRowIsHeader.Checked, sep, CChar(cboQualifier.Text))
        Else
            'Get Sheet
            Try
                Dim sheetname As String = GetExcelSheet(txtFile.Text)
                If sheetname IsNot Nothing Then
                    ' A null sheet name means the user cancelled the sheet picker or the file had
                    ' no sheets, and the preview is then cleared.
                    dtData = RemoveBlankRows(Excel.ImportDataFromExcel(txtFile.Text, sheetname, chkFirstRowIsHeader.Checked))
                Else
                    dtData = Nothing
                End If
            Catch ex As Exception
                Global.MessageBoxEx.Show("Error gathering worksheets from the selected Excel file.  Please ensure the file selected is an Excel file." & vbCrLf & vbCrLf & "Note: you must have a copy of Excel installed to be able to import an Excel file.", "No Worksheets", MessageBoxButtons.OK, MessageBoxIcon.Error, ex)
                dtData = Nothing
            End Try
        End If

        'Set Datasource
        dgPreview.DataSource = dtData

        'Set Column Headers to be programmatically sortable, note we are not adding a sort cause as this is just a preview.
        For i As Integer = 0 To dgPreview.Columns.Count - 1
            ' Programmatic mode stops header clicks from sorting the grid, so the preview keeps
            ' the file's row order.
            dgPreview.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        Next

        'Hide Loading Label
        lblLoading.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps only rows where at least one column has a value. With columns A and B the filter is
    ''' "[A] IS NOT NULL OR [B] IS NOT NULL", so a row whose fields are all DBNull is dropped.
    ''' ToTable returns a new table and leaves the input unchanged.
    ''' </summary>
    Private Function RemoveBlankRows(ByVal dt As DataTable) As DataTable
        If dt IsNot Nothing Then
            Dim dv As DataView = New DataView(dt)
            Dim sb As StringBuilder = New StringBuilder()
            For Each column As DataColumn In dt.Columns
                If sb.Length > 0 Then
                    sb.Append(" OR ")
                End If
                sb.Append(String.Format("[{0}] IS NOT NULL", column.ColumnName))
            Next
            dv.RowFilter = sb.ToString()

            Return dv.ToTable()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing when the file has no sheets (after a warning) or when the user cancels the
    ''' picker. The first sheet is preselected, so OK with no change picks it.
    ''' </summary>
    Private Function GetExcelSheet(ByVal filename As String)
        Dim sheets As List(Of String) = Excel.GetSheets(filename)
        If sheets IsNot Nothing AndAlso sheets.Count > 0 Then
            Dim sheet As New ListSelector
            sheet.Text = "Select Worksheet"
            For Each s As String In sheets
                sheet.Items.Add(s)
            Next
            sheet.SelectedIndex = 0
            If sheet.ShowDialog = Windows.Forms.DialogResult.OK Then
                Return sheet.SelectedText
            Else
                Return Nothing
            End If
        Else
            Global.MessageBoxEx.Show("No worksheets found in the selected Excel file.", "No Worksheets", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
    End Function

    Private Sub txtSepOther_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSepOther.TextChanged
        If rdoSepOther.Checked = False Then
            ' Typing a custom separator selects the Other option, so LoadPreview uses txtSepOther.
            rdoSepOther.Checked = True
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'Hide
        Me.Hide()

        'Allow Repaint
        Application.DoEvents()

        'Load Dialog
        Dim dt As DataTable = dgPreview.DataSource
        ' The table passed on is whatever the preview grid holds, so it reflects the options in
        ' place at the last preview.
        Dim frm As New ImportWizardColumnMapping(dt, _dtMapProperties)

        'Map the Start Import Event to mine so the DAL appropriately handles the code...
        AddHandler frm.StartImport, AddressOf EventHandler_StartImport

        'Result determines if close shows
        If frm.ShowDialog = DialogResult.OK Then
            ' OK in the mapping dialog closes this wizard. Any other result shows it again so the
            ' user can change the file or options.
            Close()
        Else
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Because the parameters are ByRef, changes a subscriber makes to dt or cancel come back
    ''' through the same references to the mapping form's raise.
    ''' </summary>
    Public Sub EventHandler_StartImport(ByRef dt As System.Data.DataTable, ByRef cancel As Boolean)
        RaiseEvent StartImport(dt, cancel)
    End Sub
#End Region

    Private _dtMapProperties As DataTable

#Region " Control Events "

    Public Event StartImport(ByRef dt As DataTable, ByRef cancel As Boolean)

#End Region

End Class
