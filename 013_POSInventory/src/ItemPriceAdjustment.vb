' Implements a price-adjustment dialog that works either on one item or, when built with IsGlobal,
' as a mass update filtered by item attributes. In single-item mode the caller sets Price and
' Cost, each change event recomputes a new price from the markup or margin tab, and OK copies the
' new-price box back into Price. In global mode the current-price area is hidden, an attribute
' tree is loaded, and closing with OK asks for confirmation before passing the tab, checkbox and
' radio choices plus the checked attribute ids to ItemLogic.GlobalPriceAdjustment. _price is
' shared: the Price setter, CalculateNewPrice and btnOK_Click all write it.
Imports POS.GlobalObjects
Imports POS.Inventory.Data

Public Class ItemPriceAdjustment

    ''' <summary>
    ''' Set only by the constructor's global branch, so it stays False for single-item use and gates
    ''' attribute reading and the mass update on close.
    ''' </summary>
    Private _isGlobal As Boolean
    Private _price, _cost As Decimal
    Private _attributes As String

    ''' <summary>
    ''' Setting Price also fills the sales-price box and refreshes the current-margin display, so
    ''' callers should set Cost as well for a correct margin.
    ''' </summary>
    Public Property Price() As Decimal
        Get
            Return _price
        End Get
        Set(ByVal value As Decimal)
            _price = value
            txtSalesPrice.Text = value.ToString
            CalculateCurrentMargin()
        End Set
    End Property

    Public Property Cost() As Decimal
        Get
            Return _cost
        End Get
        Set(ByVal value As Decimal)
            _cost = value
            txtCost.Text = value.ToString
            CalculateCurrentMargin()
        End Set
    End Property

    Public Property IsUp() As Boolean
        Get
            Return chkUp.Checked
        End Get
        Set(ByVal value As Boolean)
            chkUp.Checked = value
        End Set
    End Property

    Public Property IsFromCost() As Boolean
        Get
            Return chkFromCost.Checked
        End Get
        Set(ByVal value As Boolean)
            chkFromCost.Checked = value
        End Set
    End Property

    Public ReadOnly Property IsPercent() As Boolean
        Get
            Return chkPercent.Checked
        End Get
    End Property

    Public ReadOnly Property SelectedAttributes() As String
        Get
            Return _attributes
        End Get
    End Property

    ''' <summary>
    ''' Reads the margin box unless the markup tab is selected, matching the branch
    ''' CalculateNewPrice takes.
    ''' </summary>
    Public ReadOnly Property Amount() As Decimal
        Get
            If tabAdjust.SelectedTab IsNot tabMarkup Then
                Return txtMarginAmount.Amount
            Else
                Return txtMarkupAmount.Amount
            End If
        End Get
    End Property

    Public ReadOnly Property IsAny() As Boolean
        Get
            Return rbtnAny.Checked
        End Get
    End Property

    Public ReadOnly Property IsUpdateEverything() As Boolean
        Get
            Return rbtnEverything.Checked
        End Get
    End Property

    Public ReadOnly Property IsMarkup() As Boolean
        Get
            Return tabAdjust.SelectedTab Is tabMarkup
        End Get
    End Property

    Public Sub New(Optional ByVal IsGlobal As Boolean = False)
        InitializeComponent()

        txtSalesPrice.DecimalPlaces = Options.DecimalPlaces
        txtCost.DecimalPlaces = Options.DecimalPlaces
        txtNewPrice.DecimalPlaces = Options.DecimalPlaces
        txtCurrentMargin.DecimalPlaces = 2

        txtMarkupAmount.Text = "0"

        ' Global mode widens the form, hides the current-price group and new-price fields, moves
        ' the tab control up to where the group was and grows it by the freed height.
        If IsGlobal Then
            Width = 560

            Dim ChangeAreaHeight As Integer = tabAdjust.Top - grpCurrentPrice.Top
            lblNewPrice.Visible = False
            txtNewPrice.Visible = False
            grpCurrentPrice.Visible = False
            tabAdjust.Top = grpCurrentPrice.Top
            tabAdjust.Height += ChangeAreaHeight
            lblCurrentMargin.Visible = False
            txtCurrentMargin.Visible = False

            _isGlobal = IsGlobal

            LoadAttributes()
        Else
            Width = 263
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for every input that affects the result: it resets the markup box's precision
    ''' and label when the fixed-amount option changes, recomputes _price and shows it in the
    ''' new-price box.
    ''' </summary>
    Private Sub CheckChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles chkUp.CheckedChanged, chkFixedAmount.CheckedChanged, _
            tabAdjust.SelectedIndexChanged, tabAdjust.GotFocus, chkFromCost.CheckedChanged, _
             txtMarkupAmount.TextChanged, txtMarginAmount.TextChanged

        If TypeOf sender Is RadioButton AndAlso CType(sender, RadioButton) Is chkFixedAmount Then
            If chkFixedAmount.Checked Then
                txtMarkupAmount.DecimalPlaces = Options.DecimalPlaces
                lblMarkupAmount.Text = "Markup Amount:"
            Else
                txtMarkupAmount.DecimalPlaces = 2
                lblMarkupAmount.Text = "Markup Percent:"
            End If

            ' Re-assigning the text makes the box show the amount again under its new decimal
            ' setting.
            txtMarkupAmount.Text = txtMarkupAmount.Amount
        End If

        CalculateNewPrice()

        ' Written even when a margin outside 0–99 was rejected, in which case the previous _price
        ' is shown again.
        txtNewPrice.Text = _price

        ' Typing in either amount box raises TextChanged; leaving here keeps the caret where the
        ' user is typing instead of reselecting the whole text.
        If TypeOf sender Is GlobalObjects.GuiLogic.DecimalTextBox Then 'Don't change cursor position if using keypress.
            If TypeOf sender Is GlobalObjects.GuiLogic.DecimalTextBox AndAlso CType(sender, GlobalObjects.GuiLogic.DecimalTextBox) Is txtMarkupAmount OrElse CType(sender, GlobalObjects.GuiLogic.DecimalTextBox) Is txtMarginAmount Then Exit Sub
        End If

        ' Both boxes get focus and selection in turn, so the margin box ends up with focus.
        txtMarkupAmount.Focus()
        txtMarkupAmount.SelectAll()

        txtMarginAmount.Focus()
        txtMarginAmount.SelectAll()
    End Sub

    Private Sub tabAdjust_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabAdjust.GotFocus
        If tabAdjust.SelectedTab Is tabMarkup Then
            txtMarkupAmount.Focus()
            txtMarkupAmount.SelectAll()
        Else
            txtMarginAmount.Focus()
            txtMarginAmount.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Markup works from cost or sales price and adds or subtracts either a fixed amount or a
    ''' percentage, e.g. sales 10, up, 25 percent gives 10 + 10 × 0.25 = 12.5. Margin always starts
    ''' from cost: cost 6 at 40 percent gives 6 / 0.60 = 10.
    ''' </summary>
    Private Sub CalculateNewPrice()
        Dim _markup As Decimal
        Dim _startPrice As Decimal

        If tabAdjust.SelectedTab Is tabMarkup Then 'Markup
            _startPrice = If(chkFromCost.Checked, txtCost.Amount, txtSalesPrice.Amount)
            _markup = txtMarkupAmount.Amount

            If chkUp.Checked Then
                If chkFixedAmount.Checked Then
                    'Add Markup Amount
                    _price = _startPrice + _markup
                Else
                    'Add Markup Percentage
                    _price = _startPrice + (_startPrice * (_markup / 100))
                End If
            Else
                If chkFixedAmount.Checked Then
                    'Subtract Markup Amount
                    _price = _startPrice - _markup
                Else
                    'Subtract Markup Percentage
                    _price = _startPrice - (_startPrice * (_markup / 100))
                End If
            End If
        Else 'Margin
            _startPrice = txtCost.Amount
            _markup = txtMarginAmount.Amount

            ' 100 or more would divide by zero or give a negative price, so the message is shown
            ' and _price keeps its previous value.
            If (_markup < 0) Or (_markup >= 100) Then
                MessageBoxEx.Show("Margin percentage must be between 0 and 99.", "Incorrect Margin %", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Else
                _price = _startPrice / ((100 - _markup) / 100)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Margin as a percentage of price: cost 6, price 10 gives (1 − 0.6) × 100 = 40. A zero price
    ''' is shown as 0 to avoid dividing by zero.
    ''' </summary>
    Private Sub CalculateCurrentMargin()
        If _price = 0 Then
            txtCurrentMargin.Text = "0"
        Else
            txtCurrentMargin.Text = (1 - (_cost / _price)) * 100
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Takes the new-price box, so a value the user typed there overrides the computed one that
        ' callers read through Price.
        _price = txtNewPrice.Amount
        If _isGlobal Then
            _attributes = GetCheckedAttributes()
        Else
            _attributes = Nothing
        End If
    End Sub

#Region "Attributes"
    ''' <summary>
    ''' Builds a two-level tree: one group node per run of rows sharing a group description, with
    ''' each row as a child keyed by ItemAttributeId and tagged with AttributeId. A new group node
    ''' starts whenever the description differs from the previous row, so unsorted rows would repeat
    ''' a group.
    ''' </summary>
    Private Sub LoadAttributes()
        Dim _itemAttributeLogic As New ItemAttributeLogic()
        Dim _dtAttributes As DataTable = _itemAttributeLogic.SelectItemAttribute(0)

        tvwAttributes.Nodes.Clear()

        ' Guarding on the row count also protects Nodes(0) below, which would fail on an empty
        ' tree.
        If _dtAttributes.Rows.Count > 0 Then
            Dim _groupNode As TreeNode = Nothing
            Dim _childNode As TreeNode

            For Each _drAttribute As DataRow In _dtAttributes.Rows
                If _groupNode Is Nothing OrElse _groupNode.Text <> _drAttribute.Item("AttributeDescrGroup").ToString Then
                    _groupNode = tvwAttributes.Nodes.Add(_drAttribute.Item("AttributeIdGroup").ToString, _drAttribute.Item("AttributeDescrGroup").ToString)
                End If

                _childNode = _groupNode.Nodes.Add(_drAttribute.Item("ItemAttributeId").ToString, _drAttribute.Item("AttributeDescr").ToString)
                _childNode.Tag = _drAttribute.Item("AttributeId").ToString
            Next

            tvwAttributes.ExpandAll() 'This will make the parent nodes appear with an open directory icon
            tvwAttributes.Nodes(0).EnsureVisible()
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree recursively, appending the Tag of every checked leaf to one shared builder;
    ''' checks on group nodes themselves are ignored. Checked leaves tagged 3 and 7 give "3,7", and
    ''' no checked leaves give an empty string.
    ''' </summary>
    Private Function GetCheckedAttributes(Optional ByVal NodeCollection As TreeNodeCollection = Nothing, Optional ByVal nodeIdString As System.Text.StringBuilder = Nothing) As String

        If NodeCollection Is Nothing Then
            NodeCollection = tvwAttributes.Nodes
        End If

        If nodeIdString Is Nothing Then
            nodeIdString = New System.Text.StringBuilder
        End If

        For Each Node As TreeNode In NodeCollection
            If Node.GetNodeCount(False) = 0 Then
                If Node.Checked Then
                    ' The comma is added only when the builder already holds an id, so the list
                    ' has no leading or doubled separators across recursion levels.
                    If nodeIdString.Length > 0 Then
                        nodeIdString.Append(",")
                    End If
                    nodeIdString.Append(Node.Tag)
                End If
            Else
                GetCheckedAttributes(Node.Nodes, nodeIdString)
            End If
        Next

        Return nodeIdString.ToString

    End Function
#End Region

    Private Sub ItemPriceAdjustment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) _
        Handles Me.FormClosing

        ' Only a global dialog closed with OK triggers the update; a single-item dialog closes
        ' straight away and the caller reads Price.
        If DialogResult = Windows.Forms.DialogResult.OK AndAlso _isGlobal Then

            If MessageBoxEx.Show("Are you sure you want to perform this mass update?" _
                                          & ControlChars.NewLine _
                                          & ControlChars.NewLine _
                                          & "This action cannot be undone.", "Confirm Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then

                Dim _itemLogic As New ItemLogic()
                ' The checked attributes are read here: Mono closes the dialog before btnOK's Click runs.
                If _itemLogic.GlobalPriceAdjustment(Amount, IsFromCost, IsPercent, IsMarkup, IsUp, IsAny, IsUpdateEverything, GetCheckedAttributes()) Then
                    MessageBoxEx.Show("Global price adjustment complete", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
                Else
                    ' A failed update cancels the close so the user can change settings or cancel;
                    ' declining the confirmation does the same.
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub rbtnEverything_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbtnEverything.CheckedChanged
        ' Attribute filtering does not apply when everything is updated, so the tree is disabled.
        tvwAttributes.Enabled = Not rbtnEverything.Checked
    End Sub
End Class
