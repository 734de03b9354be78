' Dialog that lists receivings in a date range so the user can pick one to open (unclosed) or to
' preview for printing (closed), as the constructor chooses. GetReceivings fills the shared
' DataTable, then LoadReceivings copies it into the list view; the date range button repeats that
' pair. After OK, the caller reads SelectedReceivedId.
Imports POS.Inventory.Data

Public Class ReceivingOpen

#Region " Fields "

    Public Enum SelectionTypeEnum
        Open
        Print
    End Enum

    Private _receivingLogic As New ReceivingLogic
    Private _type As SelectionTypeEnum
    Private _dt As DataTable
    ''' <summary>
    ''' Range starts on the first day of the current month at midnight, e.g. on 15 March it is 03/01
    ''' 00:00:00.
    ''' </summary>
    Private _beginDate As String = DateSerial(Now.Year, Now.Month, 1).ToString("MM/dd/yyyy 00:00:00")
    ''' <summary>
    ''' Range ends today at 23:59:59, so rows entered any time today are included.
    ''' </summary>
    Private _endDate As String = Now.Date.ToString("MM/dd/yyyy 23:59:59")

#End Region

#Region " Properties "

    ''' <summary>
    ''' Reads the id from the hidden first column of the first selected row; returns 0 when the list
    ''' is empty or nothing is selected.
    ''' </summary>
    Public ReadOnly Property SelectedReceivedId() As Integer
        Get
            If lvwReceivings.Items.Count > 0 AndAlso lvwReceivings.SelectedItems IsNot Nothing AndAlso lvwReceivings.SelectedItems.Count > 0 Then
                Return CInt(lvwReceivings.SelectedItems(0).Text)
            End If
            Return 0
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal type As SelectionTypeEnum)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _type = type
        If _type = SelectionTypeEnum.Open Then
            Text = "Open Receiving"
            Label1.Text = "Select an existing receiving to open."
            btnOpen.Text = "Open"
        Else
            Text = "Print Receiving"
            Label1.Text = "Select an existing receiving to print."
            btnOpen.Text = "Preview"
        End If

        lvwReceivings.Columns.Clear()
        ' Zero width hides the id while keeping it as each row's Text for SelectedReceivedId.
        lvwReceivings.Columns.Add("ReceivingId", 0)
        lvwReceivings.Columns.Add("Date Entered", 150)
        lvwReceivings.Columns.Add("User", 100)
        lvwReceivings.Columns.Add("Items", 50)
        GetReceivings()
        LoadReceivings()
    End Sub

#End Region

    Public Sub GetReceivings()
        If _type = SelectionTypeEnum.Open Then
            ' Unclosed
            _dt = _receivingLogic.SelectReceiving(False, _beginDate, _endDate)
        Else
            ' Closed/Received
            _dt = _receivingLogic.SelectReceiving(True, _beginDate, _endDate)
        End If
        lblDateRange.Text = String.Format("Date Range: {0} thru {1}", CDate(_beginDate).ToShortDateString, CDate(_endDate).ToShortDateString)
    End Sub

    Public Sub LoadReceivings()
        Dim item As ListViewItem
        ' Clearing first keeps a reload from duplicating rows; a missing or empty table leaves the
        ' list empty.
        lvwReceivings.Items.Clear()
        If _dt IsNot Nothing AndAlso _dt.Rows.Count > 0 Then
            For Each row As DataRow In _dt.Rows
                item = lvwReceivings.Items.Add(row("ReceivedId").ToString)
                item.SubItems.Add(Date.Parse(row("DateEntered").ToString).ToString("MM/dd/yyyy hh:mm:ss tt"))
                item.SubItems.Add(row("UserName").ToString)
                item.SubItems.Add(row("ItemCount").ToString)
            Next
        End If
    End Sub

#Region " Event Handlers "

    Private Sub lvwReceivings_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwReceivings.ItemSelectionChanged
        btnOpen.Enabled = True
    End Sub

    Private Sub lvwReceivings_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwReceivings.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A left double-click accepts the current row: the form closes with OK.
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btnDaterange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaterange.Click
        ' Reloads only when the range dialog returns True, querying with whatever _beginDate and
        ' _endDate then hold.
        If POS.GlobalObjects.GuiLogic.Methods.GetDateRange(_beginDate, _endDate) Then
            GetReceivings()
            LoadReceivings()
        End If
    End Sub

#End Region

End Class
