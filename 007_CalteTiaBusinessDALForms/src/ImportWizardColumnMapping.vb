' Runs one wizard step in which the user matches columns of a source DataTable to destination
' properties described by a second DataTable, checks that match, and hands a reshaped copy of the
' data to whoever handles StartImport. The constructor fills Props from the properties table and
' then builds _dtMap from Props, with each property starting unmapped; Load binds _dtMap and the
' raw source to the two grids. Finish runs four checks in a fixed order, and the first one that
' fails returns the form to an editable state. When all four pass, GetLoadableTable renames and
' trims a copy of the source, and the StartImport handler can cancel to keep the wizard open.
Imports System.Text

Public Class ImportWizardColumnMapping

    ''' <summary>
    ''' Holds one destination property: the target column name, its SqlDbType and whether a mapping
    ''' is required. The values are set only in the constructor.
    ''' </summary>
    Private Class MapDetail
        Private _columnName As String
        Public ReadOnly Property ColumnName() As String
            Get
                Return Me._columnName
            End Get
        End Property

        Private _dbType As SqlDbType
        Public ReadOnly Property DbType() As SqlDbType
            Get
                Return Me._dbType
            End Get
        End Property

        Private _required As Boolean
        Public ReadOnly Property Required() As Boolean
            Get
                Return Me._required
            End Get
        End Property

        Public Sub New(ByVal columnName As String, ByVal dbType As SqlDbType, ByVal required As Boolean)
            Me._columnName = columnName
            Me._dbType = dbType
            Me._required = required
        End Sub
    End Class

    ''' <summary>
    ''' Raised by Finish only after validation passes. The argument is a function result, so a
    ''' handler that reassigns dt does not change this form. Setting cancel to True keeps the form
    ''' open and enabled.
    ''' </summary>
    Public Event StartImport(ByRef dt As DataTable, ByRef cancel As Boolean)

    ''' <summary>
    ''' Seeds each Source cell and is the first choice in the combo. Every check compares Source
    ''' against this text to decide whether a row is mapped.
    ''' </summary>
    Private Const NOT_MAPPED As String = "Not Mapped"
    ''' <summary>
    ''' Keyed by the display PropertyName. Dictionary.Add throws if the properties table repeats a
    ''' name.
    ''' </summary>
    Private Props As New Dictionary(Of String, MapDetail)
    Private _dtSource As DataTable
    ''' <summary>
    ''' Holds one row per property and is bound to dgMap, so picking a value in the combo writes to
    ''' that row's Source cell.
    ''' </summary>
    Private _dtMap As New DataTable

    ''' <summary>
    ''' Props must be filled before CreateMapDataTable runs, because the map rows are built by
    ''' walking Props.
    ''' </summary>
    Public Sub New(ByRef dtSource As DataTable, ByRef dtMapProperties As DataTable)
        MyBase.New()
        InitializeComponent()

        _dtSource = dtSource
        PopulatePropertiesCollection(dtMapProperties)
        CreateMapDataTable()
    End Sub

    Private Sub ImportWizardColumnMapping_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim col As DataGridViewTextBoxColumn
        Dim cmb As DataGridViewComboBoxColumn

        col = New DataGridViewTextBoxColumn
        col.HeaderText = "Inventory Property"
        col.DataPropertyName = "Destination"
        col.ReadOnly = True
        col.SortMode = DataGridViewColumnSortMode.Programmatic
        dgMap.Columns.Add(col)

        col = New DataGridViewTextBoxColumn
        col.HeaderText = "Expected Format"
        col.DataPropertyName = "DataType"
        col.ReadOnly = True
        col.SortMode = DataGridViewColumnSortMode.Programmatic
        dgMap.Columns.Add(col)

        cmb = New DataGridViewComboBoxColumn
        cmb.HeaderText = "Source Column"
        cmb.DataSource = GetSourceColumns()
        cmb.DataPropertyName = "Source"
        cmb.SortMode = DataGridViewColumnSortMode.Programmatic
        dgMap.Columns.Add(cmb)

        dgMap.AutoGenerateColumns = False
        dgMap.DataSource = _dtMap
        dgMap.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' CreateMapDataTable always adds Required. Rows whose text parses as True are drawn dark
        ' red, and TryParse gives False for unparsable text.
        If _dtMap.Columns.Contains("Required") Then
            Dim required As Boolean
            Dim dgr As DataGridViewRow
            For Each dgr In dgMap.Rows
                Boolean.TryParse(CType(dgr.DataBoundItem, DataRowView).Row("Required").ToString(), required)
                If required Then dgr.DefaultCellStyle.ForeColor = Color.DarkRed
            Next
        End If

        dgPreview.DataSource = _dtSource
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.Close()
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Dim c As Boolean

        ' DoEvents lets the loading label paint before the checks, which may take time on a large
        ' source.
        Me.lblLoading.Visible = True
        Application.DoEvents()

        ' Order matters: each check may show a dialog, and the first refusal skips the rest.
        If Not RequiredMapped() Then GoTo ResetForm

        If Not AtLeastOneMapped() Then GoTo ResetForm

        If Not ContinueWithDupeMappings() Then GoTo ResetForm

        If Not ValidMap() Then GoTo ResetForm

        Me.lblLoading.Visible = False
        ' Disables the form during the import so Finish cannot be clicked again while the handler
        ' runs.
        Me.Enabled = False
        Application.DoEvents()

        ' c starts False, so a handler that leaves it alone lets the form close with OK.
        RaiseEvent StartImport(GetLoadableTable(), c)

        If Not c Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

' Reached when a check fails or the handler cancels; it restores the editable state.
ResetForm:
        Me.Enabled = True
        Me.lblLoading.Visible = False
        Application.DoEvents()
    End Sub

    Public Sub PopulatePropertiesCollection(ByRef dtMapProperties As DataTable)
        Props.Clear()
        For Each dr As DataRow In dtMapProperties.Rows
            ' The Required column is optional, and when it is absent every property counts as not
            ' required. Enum.Parse throws on a DataType that is not a SqlDbType name, and CType
            ' throws on Required text that is not Boolean.
            If dtMapProperties.Columns.Contains("Required") Then
                Props.Add(dr("PropertyName").ToString(), _
                    New MapDetail(CType(dr("ColumnName").ToString(), String), CType([Enum].Parse(GetType(SqlDbType), dr("DataType").ToString()), SqlDbType), CType(dr("Required").ToString(), Boolean)))
            Else
                Props.Add(dr("PropertyName").ToString(), _
                    New MapDetail(CType(dr("ColumnName").ToString(), String), CType([Enum].Parse(GetType(SqlDbType), dr("DataType").ToString()), SqlDbType), False))
            End If
        Next
    End Sub
    Public Sub CreateMapDataTable()
        _dtMap.Clear()
        _dtMap.Columns.Clear()
        _dtMap.Columns.Add("Destination")
        _dtMap.Columns.Add("ColumnName")
        _dtMap.Columns.Add("DataType")
        _dtMap.Columns.Add("Source")
        _dtMap.Columns.Add("Required")

        For Each kvp As KeyValuePair(Of String, MapDetail) In Props
            Dim dr As DataRow = _dtMap.NewRow
            dr("Destination") = kvp.Key
            dr("ColumnName") = kvp.Value.ColumnName
            ' A type outside these cases, such as NVarChar, leaves DataType empty, so the grid
            ' shows no expected format.
            Select Case kvp.Value.DbType
                Case SqlDbType.BigInt, SqlDbType.Int, SqlDbType.Decimal
                    dr("DataType") = "Number"
                Case SqlDbType.Bit
                    dr("DataType") = "Yes/No"
                Case SqlDbType.VarChar, SqlDbType.Char, SqlDbType.Text
                    dr("DataType") = "Text"
                Case SqlDbType.DateTime, SqlDbType.Date
                    dr("DataType") = "Date/Time"
            End Select
            dr("Source") = NOT_MAPPED
            ' The column was added without a type, so this stores the text "True" or "False",
            ' which later code parses back.
            dr("Required") = kvp.Value.Required
            _dtMap.Rows.Add(dr)
        Next
    End Sub

    Private Function GetSourceColumns() As List(Of String)
        Dim l As New List(Of String)
        ' NOT_MAPPED comes first so the user can undo a mapping, followed by every source column
        ' name in table order.
        l.Add(NOT_MAPPED)
        For Each dc As DataColumn In _dtSource.Columns
            l.Add(dc.ColumnName)
        Next
        Return l
    End Function

    Private Function RequiredMapped() As Boolean
        ' Without a Required column nothing is mandatory, so this check passes.
        If Not _dtMap.Columns.Contains("Required") Then Return True
        Dim sb As New StringBuilder
        For Each dr As DataRow In _dtMap.Rows
            ' Collects unmapped required destinations into one comma-separated list, for example
            ' "Name, Cost", for a single message.
            If CType(dr("Required").ToString(), Boolean) AndAlso dr("Source").ToString() = NOT_MAPPED Then
                If sb.Length > 0 Then sb.Append(", ")
                sb.Append(dr("Destination").ToString())
            End If
        Next
        If sb.Length > 0 Then
            Global.MessageBoxEx.Show(String.Format("The columns listed below are required and have not been mapped.{0}{0}{1}", vbNewLine, sb.ToString()), "Required Fields Not Mapped", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
            Return False
        Else
            Return True
        End If
    End Function

    Private Function AtLeastOneMapped() As Boolean
        Dim mapped As Boolean = False
        For Each dr As DataRow In _dtMap.Rows
            If dr("Source").ToString() <> NOT_MAPPED Then
                mapped = True
                Exit For
            End If
        Next
        If Not mapped Then Global.MessageBoxEx.Show("None of the columns have been mapped.  Please review the above Column Mappings.", "No Columns Mapped", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, Nothing, Nothing, Nothing)
        Return mapped
    End Function

    ''' <summary>
    ''' distinctColsFound records each source on first sight and colsFound records repeats once
    ''' each. For example, sources A, B, A, A give colsFound = {A}. The user may accept the
    ''' duplicates.
    ''' </summary>
    Private Function ContinueWithDupeMappings() As Boolean
        Dim colsFound As New List(Of String)
        Dim distinctColsFound As New List(Of String)
        For Each dr As DataRow In _dtMap.Rows
            If dr("Source").ToString() <> NOT_MAPPED Then
                If distinctColsFound.Contains(dr("Source").ToString()) Then
                    If Not colsFound.Contains(dr("Source").ToString()) Then colsFound.Add(dr("Source").ToString())
                Else
                    distinctColsFound.Add(dr("Source").ToString())
                End If
            End If
        Next
        If colsFound.Count > 0 Then
            Dim sb As New StringBuilder
            For Each s As String In colsFound
                If sb.Length > 0 Then sb.Append(", ")
                sb.Append(s)
            Next
            If Global.MessageBoxEx.Show(String.Format("The following source columns have been mapped more than once.  Would you like to continue?{0}{0}{1}", vbNewLine, sb.ToString()), "Duplicate mappings found", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Private Function ValidMap() As Boolean
        Dim invalidCols As New List(Of String)
        Dim colsMapped As New Dictionary(Of String, String)
        For Each dr As DataRow In _dtMap.Rows
            If dr("Source").ToString() <> NOT_MAPPED Then
                ' Destination values come from Props keys, so Add cannot meet a duplicate key
                ' here.
                colsMapped.Add(dr("Destination").ToString(), dr("Source").ToString())
            End If
        Next

        ' Scans every source row but only the mapped columns. Empty values pass for all types, and
        ' types other than the numeric ones and Bit, such as dates, are not checked.
        For Each dr As DataRow In _dtSource.Rows
            For Each kvp As KeyValuePair(Of String, String) In colsMapped
                Select Case Props.Item(kvp.Key).DbType
                    Case SqlDbType.BigInt, SqlDbType.Int, SqlDbType.Decimal
                        If Not String.IsNullOrEmpty(dr(kvp.Value).ToString()) Then
                            If Not IsNumeric(dr(kvp.Value).ToString()) Then
                                If Not invalidCols.Contains(kvp.Key) Then invalidCols.Add(kvp.Key)
                            End If
                        End If
                    Case SqlDbType.Bit
                        If Not String.IsNullOrEmpty(dr(kvp.Value).ToString()) Then
                            ' Matching ignores case and surrounding spaces, so " Yes " is
                            ' accepted.
                            Select Case dr(kvp.Value).ToString().Trim().ToLower()
                                Case "yes" 'valid
                                Case "no" 'valid
                                Case "y" 'valid
                                Case "n" 'valid
                                Case "true" 'valid
                                Case "false" 'valid
                                Case "0" 'valid
                                Case "1" 'valid
                                Case "-1" 'valid
                                Case Else
                                    If Not invalidCols.Contains(kvp.Key) Then invalidCols.Add(kvp.Key)
                            End Select
                        End If
                End Select
            Next
            ' invalidCols holds only keys from colsMapped, so equal counts mean every mapped
            ' column is already flagged and later rows cannot add more.
            If invalidCols.Count >= colsMapped.Count Then Exit For
        Next

        If invalidCols.Count > 0 Then
            Dim sb As New StringBuilder
            For Each s As String In invalidCols
                If sb.Length > 0 Then sb.Append(", ")
                sb.Append(s)
            Next
            If Global.MessageBoxEx.Show(String.Format("The columns mapped to the following properties have invalid data per the expected property data format.  If you continue, an issue log will be created for you to review.{0}{0}Would you like to continue?{0}{0}{1}", vbNewLine, sb), "Invalid Column Format", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Private Function GetLoadableTable() As DataTable
        ' Copying keeps _dtSource and the preview grid untouched if the user cancels and edits the
        ' mapping.
        Dim dt As DataTable = _dtSource.Copy
        For Each dr As DataRow In _dtMap.Rows
            If dr("Source").ToString() <> NOT_MAPPED Then
                ' The caption marks the column as kept and carries the type name, for example
                ' "ImporterWizard_Mapped_Column_Bit". When one source is mapped twice, the later
                ' row's rename wins, and the earlier destination is added later as an empty
                ' column.
                dt.Columns(dr("Source").ToString()).Caption = "ImporterWizard_Mapped_Column_" & Props.Item(dr("Destination").ToString()).DbType.ToString()
                dt.Columns(dr("Source").ToString()).ColumnName = Props.Item(dr("Destination").ToString()).ColumnName
            End If
        Next
        ' Walks backwards so RemoveAt does not shift columns that have not been visited yet.
        For i As Integer = dt.Columns.Count - 1 To 0 Step -1
            If Not dt.Columns(i).Caption.StartsWith("ImporterWizard_Mapped_Column_") Then
                dt.Columns.RemoveAt(i)
            Else
                ' Turns Bit values into 1 or 0. For example, "Yes", "-1" and "y" give 1, while
                ' "n", "maybe" and empty give 0.
                If dt.Columns(i).Caption.Replace("ImporterWizard_Mapped_Column_", "") = "Bit" Then
                    For Each dr As DataRow In dt.Rows
                        Select Case dr(dt.Columns(i)).ToString().Trim().ToLower()
                            Case "y", "yes", "true", "-1", "1"
                                dr(dt.Columns(i)) = 1
                            Case Else
                                dr(dt.Columns(i)) = 0
                        End Select
                    Next
                End If
                ' Collapses the marker to one caption once the type suffix has been used, so every
                ' kept column looks the same to the handler.
                dt.Columns(i).Caption = "ImporterWizard_Mapped_Column"
            End If
        Next
        ' Adds unmapped properties as empty String columns, so the result has a column for every
        ' destination ColumnName.
        For Each dr As DataRow In _dtMap.Rows
            If Not dt.Columns.Contains(dr("ColumnName").ToString()) Then
                dt.Columns.Add(dr("ColumnName").ToString(), GetType(String))
            End If
        Next
        Return dt
    End Function

End Class
