' Stand-in for CrystalDecisions.Windows.Forms (Crystal Reports viewer control, not to be had here).
' CrystalReportViewer shows the ReportDocument it is given: the title, the parameter values in one grid and the
' report's rows (group names, columns, totals) in another, with a Print button that prints the report.
Imports System.Drawing
Imports System.Windows.Forms

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None = 0
        GroupTree = 1
        ParameterPanel = 2
    End Enum

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _toolStrip As New ToolStrip()
        Private ReadOnly _btnPrint As New ToolStripButton("Print")
        Private ReadOnly _lblTitle As New Label()
        Private ReadOnly _gridParameters As New DataGridView()
        Private ReadOnly _gridData As New DataGridView()
        Private _reportSource As Object

        Public Sub New()
            _btnPrint.Name = "btnPrint"
            _toolStrip.Items.Add(_btnPrint)
            AddHandler _btnPrint.Click, AddressOf PrintClick

            _lblTitle.Name = "lblTitle"
            _lblTitle.Dock = DockStyle.Top
            _lblTitle.Height = 32
            _lblTitle.Font = New Font(Me.Font.FontFamily, 14, FontStyle.Bold)
            _lblTitle.TextAlign = ContentAlignment.MiddleLeft

            SetUpGrid(_gridParameters, "gridParameters")
            _gridParameters.Dock = DockStyle.Top
            _gridParameters.Height = 120
            _gridParameters.ColumnHeadersVisible = False
            _gridParameters.DefaultCellStyle.SelectionBackColor = SystemColors.Window
            _gridParameters.DefaultCellStyle.SelectionForeColor = SystemColors.ControlText
            SetUpGrid(_gridData, "gridData")
            _gridData.Dock = DockStyle.Fill

            ' Docked controls are laid out from the last added, so the fill grid goes first.
            Me.Controls.Add(_gridData)
            Me.Controls.Add(_gridParameters)
            Me.Controls.Add(_lblTitle)
            Me.Controls.Add(_toolStrip)
        End Sub

        Private Shared Sub SetUpGrid(ByVal grid As DataGridView, ByVal name As String)
            grid.Name = name
            grid.ReadOnly = True
            grid.AllowUserToAddRows = False
            grid.AllowUserToDeleteRows = False
            grid.RowHeadersVisible = False
            grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            grid.BackgroundColor = SystemColors.Window
            AddHandler grid.DataBindingComplete, Sub(sender, e)
                                                     grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                                                     grid.ClearSelection()
                                                 End Sub
        End Sub

        ''' <summary>
        ''' These settings are only stored and never read in this stub, whereas the Crystal viewer
        ''' uses them to choose the active view and to show or hide its toolbar buttons and tool
        ''' panel.
        ''' </summary>
        Public Property ActiveViewIndex As Integer
        Public Property ReuseParameterValuesOnRefresh As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Public Property ShowParameterPanelButton As Boolean
        Public Property ShowRefreshButton As Boolean
        Public Property ToolPanelView As ToolPanelViewType

        ''' <summary>The ReportDocument to show.</summary>
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                ' Only a ReportDocument is shown here; any other source, such as a report file
                ' path that the Crystal viewer accepts, leaves the view blank.
                ShowReport(TryCast(value, CrystalDecisions.CrystalReports.Engine.ReportDocument))
            End Set
        End Property

        Private Sub ShowReport(ByVal doc As CrystalDecisions.CrystalReports.Engine.ReportDocument)
            _gridParameters.Rows.Clear()
            _gridParameters.Columns.Clear()
            _gridData.DataSource = Nothing
            _lblTitle.Text = ""
            If doc Is Nothing Then Return

            _lblTitle.Text = doc.DisplayTitle
            _gridParameters.Columns.Add("Parameter", "Parameter")
            _gridParameters.Columns.Add("Value", "Value")
            For Each p In doc.VisibleParameters(False).Concat(doc.VisibleParameters(True))
                _gridParameters.Rows.Add(p.Key, p.Value)
            Next
            _gridData.DataSource = doc.BuildView()
            _gridParameters.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End Sub

        Private Sub PrintClick(ByVal sender As Object, ByVal e As EventArgs)
            Dim doc = TryCast(_reportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If doc IsNot Nothing Then doc.PrintToPrinter(1, False, 0, 0)
        End Sub
    End Class

End Namespace
