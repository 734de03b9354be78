Imports System.Drawing.Drawing2D

Namespace GuiLogic
''' <summary>
''' Shared helpers for the forms: grid columns and grid setup, tool strips, trees, the date-range
''' dialog, key and number checks, and the form background gradient.
''' </summary>
Public Module Methods

    Public Function CreateDataGridTextBoxColumn(ByVal headerText As String, ByVal dataPropertyName As String, _
                                                Optional ByVal headerAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.TopLeft, _
                                                Optional ByVal cellAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft, _
                                                Optional ByVal width As Integer = 0, _
                                                Optional ByVal autoSizeMode As DataGridViewAutoSizeColumnMode = DataGridViewAutoSizeColumnMode.AllCells, _
                                                Optional ByVal format As String = "", _
                                                Optional ByVal sortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic) As DataGridViewColumn
        Dim col As New DataGridViewTextBoxColumn()
        col.HeaderText = headerText
        col.DataPropertyName = dataPropertyName
        col.Name = dataPropertyName
        col.HeaderCell.Style.Alignment = headerAlignment
        col.DefaultCellStyle.Alignment = cellAlignment
        col.AutoSizeMode = autoSizeMode
        If width > 0 Then col.Width = width
        col.DefaultCellStyle.Format = format
        col.SortMode = sortMode
        Return col
    End Function

    ''' <summary>
    ''' Callers add every column themselves, so no columns are generated from the data. Rows are
    ''' selected whole; singleSelect allows one row at a time and readOnlyGrid stops cell edits.
    ''' </summary>
    Public Sub FormatDataGridView(ByVal dgv As DataGridView, Optional ByVal singleSelect As Boolean = False, Optional ByVal readOnlyGrid As Boolean = False)
        dgv.AutoGenerateColumns = False
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv.MultiSelect = Not singleSelect
        dgv.ReadOnly = readOnlyGrid
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.AllowUserToResizeRows = False
        dgv.RowHeadersVisible = False
    End Sub

    Public Sub FormatToolStrip(ByVal ts As ToolStrip, ByVal showImageAndText As Boolean)
        For Each item As ToolStripItem In ts.Items
            If TypeOf item Is ToolStripButton OrElse TypeOf item Is ToolStripDropDownButton OrElse TypeOf item Is ToolStripSplitButton Then
                item.DisplayStyle = If(showImageAndText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Asks for a date range, starting from the given one. On OK the strings become the first
    ''' moment of the begin date and the last second of the end date, and True is returned.
    ''' </summary>
    Public Function GetDateRange(ByRef beginDate As String, ByRef endDate As String) As Boolean
        Using frm As New Forms.DateRange()
            Dim d As Date
            frm.BeginDate = If(Date.TryParse(beginDate, d), d, Now.Date)
            frm.EndDate = If(Date.TryParse(endDate, d), d, Now.Date)
            If frm.ShowDialog() <> DialogResult.OK Then Return False
            beginDate = frm.BeginDate.ToString("MM/dd/yyyy 00:00:00")
            endDate = frm.EndDate.ToString("MM/dd/yyyy 23:59:59")
            Return True
        End Using
    End Function

    ''' <summary>
    ''' True when the key may go into a number box: an editing key, or one of allowedChars. A "."
    ''' among allowedChars is refused when currentText already holds one.
    ''' </summary>
    Public Function ValidNumberKeyChar(ByVal keyChar As Char, ByVal allowedChars As String, Optional ByVal currentText As String = Nothing) As Boolean
        If Char.IsControl(keyChar) Then Return True
        If allowedChars.IndexOf(keyChar) < 0 Then Return False
        Return Not (keyChar = "."c AndAlso currentText IsNot Nothing AndAlso currentText.Contains("."))
    End Function

    ''' <summary>
    ''' Builds the tree from rows holding an id, a text, a tag and an owner id. Owner 0 makes a root
    ''' node; any other owner puts the node under the node named by that id. Node Name is the id.
    ''' </summary>
    Public Sub FillTreeViewByDataTable(ByVal tvw As TreeView, ByVal dt As DataTable, ByVal idColumn As String, ByVal textColumn As String, _
                                       ByVal tagColumn As String, ByVal ownerColumn As String, Optional ByVal expandAll As Boolean = True)
        tvw.BeginUpdate()
        tvw.Nodes.Clear()
        If dt IsNot Nothing Then
            For Each row As DataRow In dt.Select(String.Format("[{0}] = 0", ownerColumn))
                AddTreeNode(tvw.Nodes, row, idColumn, textColumn, tagColumn)
            Next
            For Each row As DataRow In dt.Select(String.Format("[{0}] <> 0", ownerColumn))
                Dim owners() As TreeNode = tvw.Nodes.Find(row(ownerColumn).ToString(), True)
                If owners.Length > 0 Then AddTreeNode(owners(0).Nodes, row, idColumn, textColumn, tagColumn)
            Next
        End If
        If expandAll Then tvw.ExpandAll()
        tvw.EndUpdate()
    End Sub

    Private Sub AddTreeNode(ByVal nodes As TreeNodeCollection, ByVal row As DataRow, ByVal idColumn As String, ByVal textColumn As String, ByVal tagColumn As String)
        Dim node As TreeNode = nodes.Add(row(idColumn).ToString(), row(textColumn).ToString())
        node.Tag = row(tagColumn)
    End Sub

    Public Sub ApplyFormGradient(ByVal frm As Form, ByVal g As Graphics, ByVal htmlColor As String, Optional ByVal angle As Single = 90.0!)
        Dim rect As Rectangle = frm.ClientRectangle
        If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
        Using brush As New LinearGradientBrush(rect, Color.White, ColorTranslator.FromHtml(htmlColor), angle)
            g.FillRectangle(brush, rect)
        End Using
    End Sub

    ''' <summary>
    ''' The text as a whole number above 0, or 0 after telling the user message.
    ''' </summary>
    Public Function GetValidInteger(ByVal text As String, ByVal message As String) As Integer
        Dim result As Integer
        If Integer.TryParse(text, result) AndAlso result > 0 Then Return result
        MessageBoxEx.Show(message, "Invalid Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return 0
    End Function
End Module
End Namespace
