' A Windows Forms control that shows a DataTable in a grid one page at a time. Setting DataSource
' copies the rows into a new table that has an extra auto-increment UniqueId column.
' NavigateToCurrentPage then turns the current page and the rows-per-page choice into a RowFilter
' range over a DataView of that copy. The previous and next buttons, the rows-per-page combo and
' Enter in the page box each change _currentPage and then call NavigateToCurrentPage, which
' recomputes the page count and the button states. Focus changes on the page box are passed on to
' the host as events.
Imports System.Data.SqlClient
Imports System.Data.DataView
Imports CalteTia.Business.DAL
Imports CalteTia.Business.MessageBoxEx
Imports CalteTia.Business.Security


Public Partial Class PagedDataGridView
    Inherits System.Windows.Forms.UserControl
    Public Event CurrentPageGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event CurrentPageLeave(ByVal sender As Object, ByVal e As System.EventArgs)
    Private _dtResults As DataTable
    Private _dvResults As DataView
    Private _currentPage As Integer
    Private _maxPages As Integer
    ''' <summary>
    ''' The setter only stores the value and updates the page box, and the grid is not refiltered
    ''' until NavigateToCurrentPage runs from another path.
    ''' </summary>
    Public Property CurrentPage() As Integer
        Get
            Return _currentPage
        End Get
        Set(ByVal value As Integer)
            _currentPage = value
            Me.txtCurrentPage.Text = value.ToString
        End Set
    End Property
    Public Property GridBorder() As System.Drawing.Color
        Get
            Return Me.Panel1.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.Panel1.BackColor = value
        End Set
    End Property
    Public ReadOnly Property DataGridViewEx() As DataGridView
        Get
            Return Me.DataGridView1
        End Get
    End Property
    Public Sub New()
        Me.InitializeComponent()
        Me.DataGridView1.Dock = DockStyle.Fill
        ' NavigateToCurrentPage parses the selected item as an integer, so the combo must always
        ' hold a numeric selection.
        Me.cboRowsPerPage.SelectedItem = "50"
        Me.lblNoMatch.Text = Nothing
    End Sub
    Public Property DataSource() As DataTable
        Get
            Return Me._dtResults
        End Get
        Set(ByVal value As DataTable)
            ' A null or empty table clears both the table and the view, so NavigateToCurrentPage
            ' takes its no-records branch and sets the page and page count to zero.
            If value Is Nothing OrElse value.Rows.Count = 0 Then
                Me._dvResults = Nothing
                Me._dtResults = Nothing
            Else
                'add a id field to _dtResults that begins at zero and will be used to generate the pages
                Dim uniqueId As DataColumn = New DataColumn
                uniqueId.ColumnName = "UniqueId"
                uniqueId.DataType = GetType(Integer)
                uniqueId.AutoIncrement = True

                Dim dtResults As DataTable = New DataTable
                dtResults.Columns.Add(uniqueId)

                ' Merge brings in the columns of value and copies its rows, and each copied row
                ' takes the next UniqueId, so 120 rows get ids 0 through 119.
                dtResults.Merge(value)
                Me._dtResults = dtResults

                Me._dvResults = New DataView(_dtResults)

                ' Each new source starts at page 1, because the previous page number may not exist
                ' in the new data.
                Me._currentPage = 1
            End If
            'displays the current page
            NavigateToCurrentPage()
        End Set
    End Property
    Private Sub btnPrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevPage.Click
        'if page 1, just leave
        If Me._currentPage <= 1 Then
            Exit Sub
        End If
        'navigating to previous page, set message the page loading as current page - 1 of maxall pages
        Me._currentPage -= 1
        Me.lblNoMatch.Text = "Please wait, loading page " & Me._currentPage & " of " & Me._maxPages & " ..."
        Me.lblNoMatch.Visible = True
        ' DoEvents lets the wait message paint before the filtering work blocks the UI thread.
        Application.DoEvents()
        'display the current page results
        NavigateToCurrentPage()
    End Sub

    Private Sub btnNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPage.Click
        'if page max, just leave
        If Me._currentPage >= Me._maxPages Then
            Exit Sub
        End If
        'navigating to next page, set message the page loading as current page + 1 of maxall pages
        Me._currentPage += 1
        Me.lblNoMatch.Text = "Please wait, loading page " & Me._currentPage & " of " & Me._maxPages & " ..."
        Me.lblNoMatch.Visible = True
        Application.DoEvents()
        'display the current page results
        NavigateToCurrentPage()
    End Sub

    Private Sub cboRowsPerPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRowsPerPage.SelectedIndexChanged
        'set page to 1 and re-navigate
        Me._currentPage = 1
        Me.lblNoMatch.Text = "Please wait, adjusting grid..."
        Me.lblNoMatch.Visible = True
        Me.cboRowsPerPage.Enabled = False
        Application.DoEvents()
        'display the current page results
        NavigateToCurrentPage()
        Me.cboRowsPerPage.Enabled = True
    End Sub
    Private Sub NavigateToCurrentPage()
        'if datatable is empty, clear the datagridview
        If Me._dvResults Is Nothing = True Then
            Me.lblNoMatch.Text = "No records or matches found."
            ' With no data the status reads "of 0" and the page box shows 0.
            Me._currentPage = 0
            Me._maxPages = 0
            Me.btnNextPage.Enabled = False
            Me.btnPrevPage.Enabled = False
        Else
            'display the next page of data, current page base 1
            Me._maxPages = CInt(Math.Ceiling(Me._dtResults.Rows.Count / CInt(Int32.Parse(Me.cboRowsPerPage.SelectedItem.ToString))))
            'set top level navigation buttons
            Me.btnNextPage.Enabled = Me._currentPage < Me._maxPages
            Me.btnPrevPage.Enabled = Me._currentPage > 1
            Dim rowsPerPage As Integer = CInt(Int32.Parse(Me.cboRowsPerPage.SelectedItem.ToString))
            ' The filter selects one page by UniqueId range. For example, with 120 rows and 50 per
            ' page there are Ceiling(2.4) = 3 pages, and page 3 filters UniqueId >= 100 AND < 150,
            ' which shows the last 20 rows.
            Me._dvResults.RowFilter = String.Format("UniqueId >= {0} AND UniqueId < {1}", (Me._currentPage - 1) * rowsPerPage, Me._currentPage * rowsPerPage)
            Me.DataGridView1.DataSource = Me._dvResults
            Me.lblNoMatch.Visible = False
        End If
        'update the page #, etc...
        Me.lblPageStatus.Text = String.Format("of {0}", Me._maxPages)
        Me.txtCurrentPage.Text = Me._currentPage.ToString
    End Sub
    ''' <summary>
    ''' Callers use this to show a waiting state before they supply new data. It unbinds the grid
    ''' but leaves the stored table and page fields as they were.
    ''' </summary>
    Public Sub DisplaySearchingText()
        'reset the buttons and page labels
        Me.btnPrevPage.Enabled = False
        Me.btnNextPage.Enabled = False
        Me.lblPageStatus.Text = String.Format("of {0}", 0)
        Me.txtCurrentPage.Text = "0"
        Me.DataGridView1.DataSource = Nothing
        Me.lblNoMatch.Text = "Please wait, searching..."
        Me.lblNoMatch.Visible = True
    End Sub

    Private Sub txtCurrentPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurrentPage.KeyPress
        ' Enter arrives as a carriage return character, whose code matches Keys.Enter. Setting
        ' Handled stops the key from going on to the text box.
        If Asc(e.KeyChar) = Keys.Enter Then
            DisplayLoadingCurrentPage()
            e.Handled = True
        End If
    End Sub
    Public Sub DisplayLoadingCurrentPage()
        'navigating to a user selected page, set message the page loading as selected page of maxall pages
        If IsNumeric(Me.txtCurrentPage.Text) = True AndAlso CInt(Me.txtCurrentPage.Text) >= 1 AndAlso CInt(Me.txtCurrentPage.Text) <= Me._maxPages Then
            Me._currentPage = CInt(Me.txtCurrentPage.Text)
            Me.lblNoMatch.Text = "Please wait, loading page " & Me._currentPage & " of " & Me._maxPages & " ..."
            Me.lblNoMatch.Visible = True
            Application.DoEvents()
            'display the current page results
            NavigateToCurrentPage()
        Else
            ' After an invalid entry, _currentPage and the typed text stay unchanged.
            MessageBoxEx.Show("Invalid page number.  Page must be between 1 and " & Me._maxPages & ".", "Invalid Page Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub txtCurrentPage_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentPage.GotFocus
        ' The event is re-raised with the text box as sender, not this control.
        RaiseEvent CurrentPageGotFocus(sender, e)
    End Sub

    Private Sub txtCurrentPage_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentPage.Leave
        RaiseEvent CurrentPageLeave(sender, e)
    End Sub
End Class
