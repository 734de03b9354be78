''' <summary>
''' A form that lists sessions within a date range and reprints a chosen session's reports. Load
''' builds the grid columns, sets the default range and calls Search, which runs BackgroundWorker1.
''' DoWork fetches the session table, then filters and sorts it locally, and RunWorkerCompleted
''' binds the result to the grid. The grid's SelectionChanged handler gates the reprint button. The
''' numpad edits whichever text box last left the grid's current page.
''' </summary>
Public Class SessionHistory
    Dim _sessionLogic As New Session.Data.SessionLogic
    ''' <summary>
    ''' Set when the grid's current-page control loses focus; stays Nothing until then, so the
    ''' numpad click does nothing before that.
    ''' </summary>
    Dim _lastActiveTextControl As TextBox

#Region " Data Grid View Setup "

    Private Sub SessionHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With dgSessions
            ' The second argument of each column matches a column name that DoWork filters on or
            ' that the reprint handler reads by name, so renaming one side breaks the other.
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Date Opened", "DateOpened", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Opened By", "OpenedBy", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Date Closed", "DateClosed", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill))
            .DataGridViewEx.Columns.Add(GlobalObjects.GuiLogic.Methods.CreateDataGridTextBoxColumn("Closed By", "ClosedBy", DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, 0, DataGridViewAutoSizeColumnMode.Fill))
            GlobalObjects.GuiLogic.Methods.FormatDataGridView(.DataGridViewEx)
        End With

        ' Attached at run time on the inner grid, so the reprint button follows row selection.
        AddHandler dgSessions.DataGridViewEx.SelectionChanged, AddressOf DataGridView_SelectionChanged

        ' Defaults to month-to-date: on the 15th, the begin picker is the 1st of that month at
        ' midnight and the end picker is today with no time part.
        dtpBeginDate.Value = DateSerial(Now.Year, Now.Month, 1)
        dtpEndDate.Value = Now.Date
        Search()
    End Sub

#End Region

#Region " Button Event Handlers "

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
    End Sub

    Private Sub btnReprint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReprint.Click
        ' Only multiple selection is rejected here; SelectedRows(0) below relies on the
        ' SelectionChanged handler having disabled this button when no row is selected.
        If dgSessions.DataGridViewEx.SelectedRows.Count > 1 Then
            MessageBoxEx.Show("Please select one session to reprint at a time.", "Reprint Selection", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
            Exit Sub
        End If

        ' ######## CHECK FOR VALID REPORT PRINTER
        If Not GlobalObjects.Options.ReportPrinterDeviceName Is Nothing _
                AndAlso GlobalObjects.Options.ReportPrinterDeviceName <> "None" Then

            Dim startDate As String
            Dim endDate As String
            ' The selected session's open and close values, as strings, become the date range
            ' passed to every report below.
            startDate = CType(dgSessions.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row.Item("DateOpened").ToString
            endDate = CType(dgSessions.DataGridViewEx.SelectedRows(0).DataBoundItem, DataRowView).Row.Item("DateClosed").ToString

            ' ######## PRINT SALES REPORT
            If GlobalObjects.Options.ReportPrintSalesReport <> GlobalObjects.Options.PrintOptions.NoPrint Then
                ' The first argument is True only when the option is Summary; any other setting
                ' except NoPrint passes False.
                CashFootprintPOS.SalesReportByTran(GlobalObjects.Options.ReportPrintSalesReport = GlobalObjects.Options.PrintOptions.Summary, startDate, endDate)
            End If

            ' ######## PRINT VOID REPORT
            If GlobalObjects.Options.ReportPrintVoidReport <> GlobalObjects.Options.PrintOptions.NoPrint Then
                CashFootprintPOS.VoidReportByTran(GlobalObjects.Options.ReportPrintVoidReport = GlobalObjects.Options.PrintOptions.Summary, startDate, endDate)
                'changed void report to using the date range
            End If

            ' ######## PRINT Z-REPORT
            If GlobalObjects.Options.ReportPrintZoutReport <> GlobalObjects.Options.PrintOptions.NoPrint Then
                ' The Z-out report takes no summary flag, only the range.
                CashFootprintPOS.ZOutReport(startDate, endDate)
            End If

            ' Shown whenever a printer is set, even if all three report options are NoPrint.
            MessageBoxEx.Show("The selected session's report(s) have been sent to the report printer.", "Reprint Complete", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
        Else
            ' NO REPORT PRINTER IS ASSIGNED
            MessageBoxEx.Show("There is no report printer assigned.  Please setup a report printer before attempting to reprint session reports.", "Reprint Aborted", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub DataGridView_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Reprint stays off while a search is running, because the grid is about to be rebound.
        If Not BackgroundWorker1.IsBusy AndAlso CType(sender, DataGridView).SelectedRows.Count > 0 Then
            btnReprint.Enabled = True
        Else
            btnReprint.Enabled = False
        End If
    End Sub

#End Region

#Region " Background Worker Handlers "

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, _
                                         ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' The whole table is fetched, and the date filtering happens client-side in the DataView.
        Dim tbl As DataTable = _sessionLogic.SelectSession(True)
        If Not tbl Is Nothing AndAlso tbl.Rows.Count > 0 Then
            Dim dv As New DataView(tbl)
            Dim sb As New Text.StringBuilder
            Dim retTable As DataTable

            ' A disabled picker drops its bound; if both are disabled the filter is empty and the
            ' DataView keeps every row.
            If dtpBeginDate.Enabled Then
                sb.AppendFormat("DateOpened >= '{0}'", dtpBeginDate.Value.ToString("MM/dd/yyyy 00:00:00"))
            End If
            If dtpEndDate.Enabled Then
                If sb.Length > 0 Then
                    sb.Append(" AND ")
                End If
                ' The end bound is pushed to 23:59:59, so sessions opened any time on the end day
                ' pass; the begin bound uses 00:00:00.
                sb.AppendFormat("DateOpened <= '{0}'", dtpEndDate.Value.ToString("MM/dd/yyyy 23:59:59"))
            End If

            dv.RowFilter = sb.ToString
            ' Newest sessions first.
            dv.Sort = "DateOpened DESC"
            retTable = dv.ToTable

            ' An empty filtered result is reported as Nothing rather than as an empty table.
            If Not retTable Is Nothing AndAlso retTable.Rows.Count > 0 Then
                e.Result = retTable
            Else
                e.Result = Nothing
            End If
        Else
            e.Result = Nothing
        End If
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, _
                                                     ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Runs on the UI thread after DoWork, so binding the grid and restoring the cursor are
        ' done here.
        dgSessions.DataSource = CType(e.Result, DataTable)
        Cursor = Cursors.Default
        btnSearch.Enabled = True
    End Sub

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' A call while the worker is busy still shows the searching text and wait cursor but starts no
    ''' new run; the running search's completion restores the cursor.
    ''' </summary>
    Public Sub Search()
        dgSessions.DisplaySearchingText()
        Cursor = Cursors.WaitCursor
        ' ######## DO WORK WITHOUT GUI
        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
    End Sub

#End Region

#Region " Numpad "

    Private Sub Contorl_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
    dtpBeginDate.GotFocus, dtpEndDate.GotFocus, dgSessions.CurrentPageGotFocus

        ' The numpad is enabled only when a TextBox gains focus; focus on either date picker
        ' disables it.
        If TypeOf (sender) Is TextBox Then
            btnNumPad.Enabled = True
        Else
            btnNumPad.Enabled = False
        End If
    End Sub

    Private Sub Control_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles dgSessions.CurrentPageLeave
        ' The cast expects the sender to be a TextBox.
        _lastActiveTextControl = CType(sender, TextBox)
    End Sub

    Private Sub btnNumPad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumPad.Click
        If _lastActiveTextControl Is Nothing Then Exit Sub

        Dim np As New CalteTia.Business.Input.Forms.NumberPad(0D, -1D, 0, Nothing, True, False)
        ' Non-numeric text starts the pad at zero.
        np.Amount = If(IsNumeric(_lastActiveTextControl.Text), _
                       Decimal.Parse(_lastActiveTextControl.Text), _
                       0D)
        If np.ShowDialog = Windows.Forms.DialogResult.OK Then
            _lastActiveTextControl.Text = np.Amount.ToString()
            'sort of a hack, but works for fixing sum labels
            ' - only called when current page is changed
            If _lastActiveTextControl.Name = "txtCurrentPage" Then
                ' Refreshes the grid only when the edited box is the current-page box.
                dgSessions.DisplayLoadingCurrentPage()
            End If
        End If

        ' Focus returns to the text box whether the pad was accepted or cancelled; the pad is then
        ' disposed.
        _lastActiveTextControl.Focus()
        np.Dispose()
    End Sub

#End Region

End Class
