' Runs an inventory import wizard and then validates and inserts the submitted rows.
' InitializeImportWizard builds the target column map and shows the wizard. When the wizard raises
' StartImport, ImportEventHandler opens a progress form and DataProcessor runs seven steps on the
' submitted DataTable: it adds tracking columns, flags duplicate SKUs, flags SKUs already in
' inventory, resolves tax groups, defaults the price-level cells, and inserts the rows that have
' no RowError. Problems are recorded as RowError text, so dt.HasErrors drives the continue prompt,
' the log files and the final message. Each step checks and reassigns frmProgress.Cancel,
' dt.DefaultView.RowFilter and the _cnt counter.
Imports POS.Inventory.GuiLogic
Imports POS.Reporting.Data
Imports POS.GlobalObjects

Namespace Data
    Public Class ImportLogic
        ''' <summary>
        ''' Running count shared by the tax backfill loops and the insert loop; each of them resets
        ''' it to 0 before use and casts it to Int32 for the progress bar.
        ''' </summary>
        Private _cnt As Int64 = 0

        ''' <summary>
        ''' Starts from the saved "Inventory" import map and appends extra target rows, so the
        ''' wizard can offer every price level and every active top-level attribute as a mappable
        ''' column.
        ''' </summary>
        Public Sub InitializeImportWizard()

            Dim utilityLogic As New POS.GlobalObjects.Data.UtilityLogic
            Dim dt As DataTable = utilityLogic.SelectImportMap("Inventory")
            Dim itemPriceLogic As New ItemPriceLogic
            Dim dtPriceLevels As DataTable = itemPriceLogic.SelectItemPrice

            'add in the price fields
            If Not (dtPriceLevels Is Nothing) Then
                For Each dr As DataRow In dtPriceLevels.Rows
                    Dim drSales As DataRow = dt.NewRow
                    ' For a level described "Wholesale", this gives the label "Wholesale Sales
                    ' Price" and the column "PriceLevel_Price_Wholesale". The import code finds
                    ' the price level from the text after that prefix.
                    drSales.Item("PropertyName") = String.Concat(dr.Item("PriceLevelDescr").ToString.Trim, " Sales Price")
                    drSales.Item("ColumnName") = String.Concat("PriceLevel_Price_", dr.Item("PriceLevelDescr").ToString)
                    drSales.Item("DataType") = "Decimal"
                    drSales.Item("Required") = False
                    dt.Rows.Add(drSales)

                    ' DataProcessor reads PriceLevel_Qty_<descr> together with its
                    ' PriceLevel_Price_<descr> partner, so both rows must be built from the same
                    ' description.
                    Dim drQty As DataRow = dt.NewRow
                    drQty.Item("PropertyName") = String.Concat(dr.Item("PriceLevelDescr").ToString.Trim, " Trigger Quantity")
                    drQty.Item("ColumnName") = String.Concat("PriceLevel_Qty_", dr.Item("PriceLevelDescr").ToString)
                    drQty.Item("DataType") = "Decimal"
                    drQty.Item("Required") = False
                    dt.Rows.Add(drQty)
                Next
            End If

            'add in active item attributes
            Dim attributeLogic As New POS.Attributes.Data.AttributeLogic
            Dim dtAttributes As DataTable = attributeLogic.SelectAttribute
            If Not (dtAttributes Is Nothing) Then
                For Each drATT As DataRow In dtAttributes.Rows
                    ' Only attributes with no owner ("0") whose Active text converts to True
                    ' become import targets.
                    If drATT.Item("OwnerAttributeId").ToString() = "0" And CBool(drATT.Item("Active").ToString) = True Then
                        Dim mapAtt As DataRow = dt.NewRow
                        mapAtt.Item("PropertyName") = String.Concat(drATT.Item("AttributeDescr").ToString.Trim, " Attribute")
                        ' DataProcessor removes the "Attribute_" prefix and passes what remains as
                        ' the attribute description to InsertItemAttributeByDescr.
                        mapAtt.Item("ColumnName") = String.Concat("Attribute_", drATT.Item("AttributeDescr").ToString)
                        mapAtt.Item("DataType") = "VarChar"
                        mapAtt.Item("Required") = False
                        dt.Rows.Add(mapAtt)
                    End If
                Next
            End If


            ' The wizard runs modally. The whole import then runs synchronously inside its
            ' StartImport event, through ImportEventHandler.
            Dim frmImport As New CalteTia.Business.DAL.Forms.ImportWizardMain(dt)
            AddHandler frmImport.StartImport, AddressOf ImportEventHandler
            frmImport.ShowDialog()
        End Sub

        ''' <summary>
        ''' The cancel argument is ByRef so DataProcessor can report back whether the user
        ''' cancelled. The progress form is shown non-modally so the import can keep running while
        ''' it is visible.
        ''' </summary>
        Public Sub ImportEventHandler(ByRef dt As DataTable, ByRef cancel As Boolean)

            Dim frmProgress As New POS.GlobalObjects.Forms.Progress
            frmProgress.Text = "Import Progress"
            frmProgress.Status = ""
            frmProgress.ProgressBar.Value = 0
            frmProgress.ProgressBar.Minimum = 0
            ' Maximum starts at 0; each step sets its own Maximum before it reports progress.
            frmProgress.ProgressBar.Maximum = 0
            frmProgress.TopMost = True
            frmProgress.Show()

            DataProcessor(dt, cancel, frmProgress)
        End Sub

        ''' <summary>
        ''' Runs the seven steps in a fixed order on the submitted table and marks each row it
        ''' inserts as Imported. It then writes the log files to the Desktop and shows a summary
        ''' message. The user's cancel state is copied back through the cancel argument.
        ''' </summary>
        Private Sub DataProcessor(ByRef dt As DataTable, ByRef cancel As Boolean, ByVal frmProgress As POS.GlobalObjects.Forms.Progress)

            ' BackfillDefaultValues fills this with every column the wizard mapped. The insert
            ' loop only acts on the attribute and price-level names among them.
            Dim listMappedColumns As New List(Of String)

            'record creation of reporting columns
            frmProgress.Status = "Step 1 of 7: Applying reporting columns ..."
            If Not frmProgress.Cancel Then
                ' Later steps write to these columns, and both log writers filter on Imported, so
                ' they must exist before any other step runs.
                dt.Columns.Add(CommonMethods.AddDataColumn("SalesTaxId", GetType(Integer), 0))
                dt.Columns.Add(CommonMethods.AddDataColumn("ItemExists", GetType(Boolean), False))
                dt.Columns.Add(CommonMethods.AddDataColumn("Duplicate", GetType(Boolean), False))
                dt.Columns.Add(CommonMethods.AddDataColumn("Imported", GetType(Boolean), False))
            End If


            ' FindDuplicatesInSubmittedData must run first, because it assigns RowError while the
            ' later checks append to it with a "/" separator. BackfillDefaultValues must run
            ' before the insert loop, because it turns non-numeric price-level cells into 0 for
            ' Decimal.Parse.
            FindDuplicatesInSubmittedData(dt, frmProgress)
            FindExistingItemConflicts(dt, frmProgress)

            BackfillTaxValues(dt, frmProgress)
            BackfillDefaultValues(dt, frmProgress, listMappedColumns)

            'provide opportunity to continue if there are issues
            If dt.HasErrors AndAlso MessageBoxEx.Show("There were issues found while preparing and validating the data to import.  Would you like to continue?" + vbNewLine + vbNewLine + "Items that have errors will not be imported and will be written to a log file after the import.", "Issues Found", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                frmProgress.Cancel = True
            End If

            ' Becomes True once at least one item has been inserted. It gates the Loaded log and
            ' the "log files saved" wording.
            Dim blnAcceptChanges As Boolean = False

            'Process the imported items
            If frmProgress.Cancel = False Then

                Dim itemAttributeLogic As New ItemAttributeLogic
                Dim itemPriceLogic As New ItemPriceLogic

                Dim dictItemTypes As New Dictionary(Of String, Integer)()
                Using dtItemType As DataTable = ItemTypeGuiLogic.SelectItemTypes
                    For Each itmtype As DataRow In dtItemType.Rows
                        ' Keys are trimmed type descriptions. Dictionary.Add throws if two item
                        ' types share a description.
                        dictItemTypes.Add(itmtype.Item("TypeDescr").ToString.Trim, CType(itmtype.Item("TypeId").ToString, Integer))
                    Next
                End Using

                Dim dictPriceLevels As New Dictionary(Of String, Integer)()
                Using dtPriceLvl As DataTable = itemPriceLogic.SelectItemPrice
                    For Each prceLvl As DataRow In dtPriceLvl.Rows
                        ' Maps each trimmed price-level description to its id. The insert loop
                        ' looks up the text that follows "PriceLevel_Price_".
                        dictPriceLevels.Add(prceLvl.Item("PriceLevelDescr").ToString.Trim, CType(prceLvl.Item("PriceLevelId").ToString, Integer))
                    Next
                End Using

                ' Every imported item gets the "Single Item" type id. The indexer throws
                ' KeyNotFoundException if no item type has that description.
                Dim itemTypeId As Integer = dictItemTypes("Single Item")

                ' Excludes every row that has any RowError: all copies of a duplicated SKU, SKUs
                ' that already exist, and unknown tax groups.
                ' A list of the rows' views (Mono has no AsDataView).
                Dim dvData As List(Of DataRowView) = New DataView(dt).Cast(Of DataRowView)().Where(Function(drv) Not drv.Row.HasErrors).ToList()

                frmProgress.ProgressBar.Value = 0
                ' Maximum is the number of rows with no errors, but Value is only moved every 1000
                ' inserts.
                frmProgress.ProgressBar.Maximum = dvData.Count

                frmProgress.Status = "Step 7 of 7: Importing items ..."
                ' Reset because the tax backfill loops left their own count in _cnt.
                _cnt = 0

                Dim itemLogic As New ItemLogic
                Dim dteStart As DateTime = Now

                For Each drv As DataRowView In dvData

                    If frmProgress.Cancel Then
                        Exit For
                    End If

                    ' Empty (DBNull) cells get defaults: 0 for the numeric fields, True for
                    ' ShowOnReorderReport and AutoUpdateOnHand, and False for the other flags.
                    ' Other cells are converted from their text form. SalesTaxId always has a
                    ' value by now: the column default of 0, -1 for a blank description, or the
                    ' matched group id.
                    Dim intItemId As Integer = itemLogic.InsertItem(drv.Item("SKU").ToString, drv.Item("GroupCode").ToString, drv.Item("ItemDescr").ToString, _
                                                            If(drv.Item("OnHand") Is DBNull.Value, 0D, Decimal.Parse(drv.Item("OnHand").ToString)), _
                                                            If(drv.Item("OnHandMin") Is DBNull.Value, 0D, Decimal.Parse(drv.Item("OnHandMin").ToString)), _
                                                            If(drv.Item("OnHandMax") Is DBNull.Value, 0D, Decimal.Parse(drv.Item("OnHandMax").ToString)), _
                                                            If(drv.Item("ShowOnReorderReport") Is DBNull.Value, True, CBool(drv.Item("ShowOnReorderReport").ToString)), _
                                                            If(drv.Item("AutoUpdateOnHand") Is DBNull.Value, True, CBool(drv.Item("AutoUpdateOnHand").ToString)), _
                                                            If(drv.Item("IsEBTQualified") Is DBNull.Value, False, CBool(drv.Item("IsEBTQualified").ToString)), _
                                                            If(drv.Item("SalesPrice") Is DBNull.Value, 0D, Decimal.Parse(drv.Item("SalesPrice").ToString)), _
                                                            If(drv.Item("AvgCost") Is DBNull.Value, 0D, Decimal.Parse(drv.Item("AvgCost").ToString)), _
                                                            If(drv.Item("AskForPrice") Is DBNull.Value, False, CBool(drv.Item("AskForPrice").ToString)), _
                                                            If(drv.Item("AskForQuantity") Is DBNull.Value, False, CBool(drv.Item("AskForQuantity").ToString)), _
                                                            If(drv.Item("AskSellBelowCost") Is DBNull.Value, False, CBool(drv.Item("AskSellBelowCost").ToString)), _
                                                            Integer.Parse(drv.Item("SalesTaxId").ToString), _
                                                            itemTypeId, False)
                    ' A refused insert (0) is logged as an issue and gets no attributes or prices.
                    If intItemId = 0 Then
                        ' Setting RowError makes dt.HasErrors true. Imported stays False, so this
                        ' row goes to the Issues log.
                        drv.Row.RowError = "Item could not be added."
                        Continue For
                    End If

                    ' Quantity columns are not handled on their own; each one is read together
                    ' with its price column. For example, a Wholesale price of 5 with a quantity
                    ' of 0 inserts a price row of 5 and 0, while 0 and 0 inserts nothing.
                    ' Attribute values that are blank after trimming are skipped.
                    For Each mapCol In listMappedColumns
                        If mapCol.StartsWith("Attribute_") Then
                            If Not drv(mapCol).ToString.Trim = "" Then
                                itemAttributeLogic.InsertItemAttributeByDescr(intItemId, mapCol.Replace("Attribute_", ""), drv(mapCol).ToString, True)
                            End If
                        ElseIf mapCol.StartsWith("PriceLevel_Price_") Then
                            Dim pricelevel As String = mapCol.Replace("PriceLevel_Price_", "")
                            If Decimal.Parse(drv(mapCol).ToString()) > 0 Or Decimal.Parse(drv(String.Concat("PriceLevel_Qty_", pricelevel)).ToString.Trim()) > 0 Then
                                itemPriceLogic.InsertItemPrice(intItemId, dictPriceLevels(pricelevel), Decimal.Parse(drv(mapCol).ToString()), Decimal.Parse(drv(String.Concat("PriceLevel_Qty_", pricelevel)).ToString.Trim()), Nothing, Nothing)
                            End If
                        End If
                    Next
                    ' Rows marked True go to the Loaded log. Every row left False goes to the
                    ' Issues log.
                    drv("Imported") = True
                    blnAcceptChanges = True
                    _cnt += 1

                    ' With 2500 rows, the bar moves at 1000 and 2000. DoEvents also runs only at
                    ' those points, so a Cancel click is picked up there and ends the loop on the
                    ' next pass.
                    If (_cnt Mod 1000) = 0 Then
                        frmProgress.ProgressBar.Value = CType(_cnt, Int32)
                        Application.DoEvents()
                    End If
                Next
            End If

            frmProgress.Dispose()

            ' Passes the user's cancel choice back to the caller through the ByRef argument.
            cancel = frmProgress.Cancel

            ' The Loaded log is written only when some items went in and the run was also
            ' cancelled or had issues. A clean, complete import writes no log file.
            If blnAcceptChanges AndAlso (cancel OrElse dt.HasErrors) Then
                WriteLogFile_Loaded(dt)
            End If

            If dt.HasErrors Then
                ' In a cancelled run this log also lists rows that never reached the insert loop,
                ' since they too still have Imported = False.
                WriteLogFile_Issues(dt)
            End If

            If frmProgress.Cancel Then
                ' This condition repeats the ones used to write the logs above, so the message
                ' mentions log files exactly when at least one was written.
                If dt.HasErrors OrElse (blnAcceptChanges AndAlso (cancel OrElse dt.HasErrors)) Then
                    MessageBoxEx.Show("Import process aborted.  Log files saved to the Desktop.", "Import Progress", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBoxEx.Show("Import process aborted.", "Import Progress", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If dt.HasErrors OrElse (blnAcceptChanges AndAlso (cancel OrElse dt.HasErrors)) Then
                    MessageBoxEx.Show("Import process complete.  Log files saved to the Desktop.", "Import Progress", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBoxEx.Show("Import process complete.", "Import Progress", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Groups the rows by SKU and collects every SKU that appears more than once. It then
        ''' filters DefaultView to those SKUs and flags every copy, including the first one, as a
        ''' duplicate.
        ''' </summary>
        Private Sub FindDuplicatesInSubmittedData(ByVal dt As DataTable, ByVal frmProgress As POS.GlobalObjects.Forms.Progress)

            'Find duplicates in the submitted import data

            If Not frmProgress.Cancel Then
                Dim dupes = From dr In dt
                  Group By Key = dr.Field(Of String)("SKU")
                  Into idGroup = Group
                  Where idGroup.Count > 1
                  Select Key

                ' dupes is a deferred LINQ query, so Count and the For Each below each run the
                ' grouping again.
                If dupes.Count > 0 Then
                    frmProgress.ProgressBar.Value = 0
                    frmProgress.ProgressBar.Maximum = dupes.Count
                    frmProgress.Status = "Step 2 of 7: Checking import file for duplicates ..."

                    Dim sb As New Text.StringBuilder
                    For Each dup As String In dupes
                        If sb.Length > 0 Then
                            sb.Append(",")
                        End If
                        ' Apostrophes are doubled for the RowFilter literal: O'Neil becomes
                        ' 'O''Neil'.
                        sb.AppendFormat("'{0}'", If(dup, String.Empty).Replace("'", "''"))
                    Next

                    ' This leaves DefaultView filtered; each later step replaces the filter with
                    ' its own.
                    dt.DefaultView.RowFilter = "SKU In (" & sb.ToString & ")"

                    For Each drv As DataRowView In dt.DefaultView
                        If frmProgress.Cancel Then
                            Exit For
                        Else
                            drv.Item("Duplicate") = True
                            ' This is the first step that writes RowError, so it assigns the
                            ' message instead of appending to it.
                            drv.Row.RowError = "Item has duplicate."
                            frmProgress.ProgressBar.Increment(1)
                            Application.DoEvents()
                        End If
                    Next
                End If
            End If

        End Sub

        ''' <summary>
        ''' Joins the existing inventory to the import rows on SKU and flags each matching import
        ''' row. An SKU that is both duplicated and already in inventory ends up with "Item has
        ''' duplicate./Item already exists.".
        ''' </summary>
        Private Sub FindExistingItemConflicts(ByVal dt As DataTable, ByVal frmProgress As POS.GlobalObjects.Forms.Progress)

            'Find items in the submitted import data for items that already exist

            If Not frmProgress.Cancel Then

                Dim itemLogic As New ItemLogic
                Dim dtExistingItems As DataTable = itemLogic.SelectItem

                If Not dtExistingItems Is Nothing Then
                    Dim itemsToUpdate = From existInv In dtExistingItems
                                Join impData In dt
                                    On existInv.Item("SKU") Equals impData.Item("SKU")
                                Select impData

                    ' An SKU matched by several import rows is listed several times in the IN
                    ' list; repeats do not change which rows the filter matches.
                    If itemsToUpdate.Count > 0 Then
                        frmProgress.ProgressBar.Value = 0
                        frmProgress.ProgressBar.Maximum = itemsToUpdate.Count
                        frmProgress.Status = "Step 3 of 7: Checking import file for existing item conflicts ..."

                        Dim sb As New Text.StringBuilder
                        For Each itemToUpdate As DataRow In itemsToUpdate
                            If sb.Length > 0 Then
                                sb.Append(",")
                            End If
                            sb.AppendFormat("'{0}'", itemToUpdate.Item("SKU").ToString.Replace("'", "''"))
                        Next

                        dt.DefaultView.RowFilter = "SKU In (" & sb.ToString & ")"

                        For Each drv As DataRowView In dt.DefaultView
                            If frmProgress.Cancel Then
                                Exit For
                            Else
                                drv.Item("ItemExists") = True
                                If drv.Row.RowError.Length > 0 Then
                                    drv.Row.RowError &= "/"
                                End If
                                drv.Row.RowError &= "Item already exists."
                                frmProgress.ProgressBar.Increment(1)
                                Application.DoEvents()
                            End If
                        Next
                    End If


                    dtExistingItems.Dispose()
                End If
            End If

        End Sub

        ''' <summary>
        ''' Builds a map from tax description to id and makes three filtered passes over the rows.
        ''' Blank descriptions get -1. Descriptions missing from the map get an error. Known
        ''' descriptions get their group's id.
        ''' </summary>
        Private Sub BackfillTaxValues(ByVal dt As DataTable, ByVal frmProgress As POS.GlobalObjects.Forms.Progress)

            'backfill list of tax values on the submitted data table

            If Not frmProgress.Cancel Then
                Dim salesTaxLogic As POS.SalesTax.Data.SalesTaxLogic
                salesTaxLogic = New SalesTax.Data.SalesTaxLogic

                Dim saleTaxGroups As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
                ' These two seeded names take precedence: a database group with the same
                ' description is skipped by the ContainsKey check below.
                saleTaxGroups.Add("Default Tax", -1)
                saleTaxGroups.Add("Non-Taxable", 0)

                Using dtSalesTaxes As DataTable = salesTaxLogic.SelectSalesTax

                    For Each salesTaxGroup As DataRow In dtSalesTaxes.Rows
                        ' Only top-level groups (OwnerSalesTaxId 0) can be named in the import. If
                        ' several groups share a trimmed description, the first one read wins.
                        If CType(salesTaxGroup.Item("OwnerSalesTaxId").ToString, Integer) = 0 Then
                            If Not saleTaxGroups.ContainsKey(salesTaxGroup.Item("SalesTaxDescr").ToString.Trim) Then
                                saleTaxGroups.Add(salesTaxGroup.Item("SalesTaxDescr").ToString.Trim, CType(salesTaxGroup.Item("SalesTaxId").ToString, Integer))
                            End If
                        End If
                    Next
                End Using

                If Not frmProgress.Cancel Then
                    ' Rows with no tax description (NULL, or blank from a text file) get -1, the default tax.
                    dt.DefaultView.RowFilter = "IsNull(SalesTaxDescr, '') = ''"

                    frmProgress.ProgressBar.Value = 0
                    frmProgress.ProgressBar.Maximum = dt.DefaultView.Count
                    frmProgress.Status = "Step 4 of 7: Backfill default tax values ..."

                    _cnt = 0
                    For Each drv As DataRowView In dt.DefaultView
                        If frmProgress.Cancel Then
                            Exit For
                        Else
                            drv.Item("SalesTaxId") = -1
                            _cnt += 1
                            frmProgress.ProgressBar.Value = CType(_cnt, Int32)
                        End If
                    Next
                End If

                If Not frmProgress.Cancel AndAlso saleTaxGroups.Count > 0 Then
                    Dim sb As New Text.StringBuilder
                    For Each txGroup As String In saleTaxGroups.Keys
                        If sb.Length > 0 Then
                            sb.Append(",")
                        End If
                        sb.AppendFormat("'{0}'", txGroup.Replace("'", "''"))
                    Next

                    ' A row whose description is "State Tax" and is not a key here gets "Specified
                    ' sales tax group not found." appended, so the insert loop later skips it.
                    dt.DefaultView.RowFilter = String.Format("IsNull(SalesTaxDescr, '') <> '' AND SalesTaxDescr Not In ({0})", sb.ToString)

                    frmProgress.ProgressBar.Value = 0
                    frmProgress.ProgressBar.Maximum = dt.DefaultView.Count
                    frmProgress.Status = "Step 5 of 7: Record invalid tax values to error log ..."

                    _cnt = 0
                    For Each drv As DataRowView In dt.DefaultView
                        If frmProgress.Cancel Then
                            Exit For
                        Else
                            If drv.Row.RowError.Length > 0 Then
                                drv.Row.RowError &= "/"
                            End If
                            drv.Row.RowError &= "Specified sales tax group not found."
                            _cnt += 1
                            frmProgress.ProgressBar.Value = CType(_cnt, Int32)
                        End If
                    Next

                    ' This matches the complement of the previous pass, so each row with a
                    ' non-blank description is handled by exactly one of the two passes.
                    dt.DefaultView.RowFilter = String.Format("SalesTaxDescr In ({0})", sb.ToString)

                    frmProgress.ProgressBar.Value = 0
                    frmProgress.ProgressBar.Maximum = dt.DefaultView.Count
                    frmProgress.Status = "Step 5 of 7: Backfill valid tax values ..."

                    _cnt = 0
                    For Each drv As DataRowView In dt.DefaultView
                        If frmProgress.Cancel Then
                            Exit For
                        Else
                            Try
                                ' The filter means the key normally exists. If the lookup still
                                ' fails, the exception message is appended to RowError instead of
                                ' stopping the loop.
                                drv.Item("SalesTaxId") = saleTaxGroups.Item(drv.Item("SalesTaxDescr").ToString)
                            Catch ex As Exception
                                If drv.Row.RowError.Length > 0 Then
                                    drv.Row.RowError &= "/"
                                End If
                                drv.Row.RowError &= ex.Message
                            End Try
                            _cnt += 1
                            frmProgress.ProgressBar.Value = CType(_cnt, Int32)
                        End If
                    Next
                End If
            End If

        End Sub

        ''' <summary>
        ''' The wizard marks mapped columns with the caption "ImporterWizard_Mapped_Column". Their
        ''' names are added once each to mappedColumns, which is the caller's list.
        ''' </summary>
        Private Sub BackfillDefaultValues(ByVal dt As DataTable, ByVal frmProgress As POS.GlobalObjects.Forms.Progress, ByRef mappedColumns As List(Of String))

            'backfill default values on the submitted data table

            If Not frmProgress.Cancel Then
                frmProgress.ProgressBar.Value = 0
                frmProgress.ProgressBar.Maximum = 0
                frmProgress.Status = "Step 6 of 7: Assigning default values to blank item properties ..."

                For Each col As DataColumn In dt.Columns
                    If frmProgress.Cancel Then
                        Exit For
                    Else
                        If col.Caption = "ImporterWizard_Mapped_Column" Then
                            If Not mappedColumns.Contains(col.ColumnName) Then
                                mappedColumns.Add(col.ColumnName)
                            End If
                            ' This covers both price and quantity columns. Any cell whose text
                            ' IsNumeric rejects, such as blank, DBNull or "n/a", becomes 0, so
                            ' Decimal.Parse in the insert loop always receives a number.
                            If col.ColumnName.StartsWith("PriceLevel_") Then
                                ' The lambda captures a local copy of the column rather than the
                                ' loop variable itself.
                                Dim tempCol As DataColumn = col
                                Array.ForEach(dt.AsEnumerable.ToArray, Sub(dr) If Not IsNumeric(dr(tempCol).ToString) Then dr(tempCol) = 0)
                            End If
                        End If
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Returns one tab-separated line with an entry per column, in column order.
        ''' </summary>
        Private Function CreateLogFileHeader(ByRef dt As DataTable) As String

            Dim sb As New Text.StringBuilder

            For Each col As DataColumn In dt.Columns
                If sb.Length > 0 Then
                    sb.Append(vbTab)
                End If
                sb.Append(col.ToString)
            Next

            Return sb.ToString
        End Function

        Public Sub WriteLogFile_Loaded(ByRef dt As DataTable)

            ' A separate DataView is used, so the RowFilter left on dt.DefaultView neither affects
            ' this export nor is changed by it.
            Dim dvData As New DataView(dt)
            dvData.RowFilter = "Imported = True"

            Dim objExporter As New Exporter

            ' Always writes to the same file name on the Desktop; the StreamWriter overwrites any
            ' file left by an earlier run.
            Using _swOut As New System.IO.StreamWriter(IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "POS_ImportWizard_Loaded.csv"))
                _swOut.Write(objExporter.CsvFromDatatable(dvData.ToTable))
            End Using

        End Sub

        Public Sub WriteLogFile_Issues(ByRef dt As DataTable)

            Dim dvData As New DataView(dt)
            ' Selects every row that was not inserted: rows with errors, rows the database
            ' refused, and rows skipped after a cancel.
            dvData.RowFilter = "Imported = False"

            Dim objExporter As New Exporter

            Using _swOut As New System.IO.StreamWriter(IO.Path.Combine(System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "POS_ImportWizard_Issues.csv"))
                _swOut.Write(objExporter.CsvFromDatatable(dvData.ToTable))
            End Using

        End Sub

    End Class


End Namespace
