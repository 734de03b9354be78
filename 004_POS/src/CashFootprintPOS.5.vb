' Handles the tender, checkout, void and reset steps of a point-of-sale transaction held in
' _TranLogic. Tender buttons open a number pad whose amount is recorded as a payment under the
' button's Key, and an EBT tender also resets each item's tax flag. ProcessTransaction asks for a
' check number, sends any CREDIT payment to a card handler chosen by the configured processor
' type, saves, prints through ProcessHardwareRequest and then calls ResetAll. The card handlers
' write authorization data onto the existing CREDIT payment, so that entry must exist before they
' run. ResetAll sets _TranLogic to Nothing and InitializeTransaction creates a new one only when
' it is Nothing, while most methods here use _TranLogic without a null check.
Imports POS.Transaction.Data
Imports POS.Transaction.Objects
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.CardProcessing.Forms
Imports CalteTia.Business.CardProcessing.Objects
Imports CalteTia.Business.DAL
Imports CalteTia.Business.DAL.Forms
Imports CalteTia.Business.Hardware
Imports CalteTia.Business.Input
Imports CalteTia.Business.Input.Forms
Imports CalteTia.Business
Imports CalteTia.Business.MessageBoxEx
Imports CalteTia.Business.SocialMedia

Partial Public Class CashFootprintPOS
    Inherits System.Windows.Forms.Form

#Region "Tender Buttons"
    ''' <summary>
    ''' Fills a number pad with the balance still owed plus anything already tendered under this
    ''' button's Key, then on OK replaces that tender through UpdatePayment. Example: Total 50 and
    ''' PaymentTotal 30, of which 10 is already on this key, gives 20 + 10 = 30; with a store credit
    ''' balance of 25 the cap lowers it to 25.
    ''' </summary>
    Private Sub GetPayment(ByVal btn As Global.POS.GlobalObjects.GuiLogic.ButtonEx)
        Dim frm As NumberPad
        Dim paymentType As TransactionPayment.PaymentTypeEnum
        Dim p As Global.POS.Transaction.Objects.TransactionItem
        ' Show payment window if something is entered that is available
        If btn.Enabled Then
            ' Create input box
            frm = New NumberPad()
            frm.DecimalPlaces = Global.POS.GlobalObjects.Options.DecimalPlaces
            ' Check direction
            If _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Sale Then
                ' The caption says Tender only for Sale transactions and Return for any other
                ' type, using the button Key in proper case.
                frm.Text = String.Format("Tender {0} Amount", StrConv(btn.Key, VbStrConv.ProperCase))
            Else
                frm.Text = String.Format("Return {0} Amount", StrConv(btn.Key, VbStrConv.ProperCase))
            End If
            ' Check if we should tell the user their credit balance
            Select Case btn.Name
                ' MaxAmount is set only for store credit and EBT buttons. Because the cap below
                ' applies only when MaxAmount is above zero, a zero store credit balance or EBT
                ' total means no cap at all.
                Case btnTenderStore_Credit.Name
                    ' Display customer credit balance if enabled
                    frm.MaxAmount = _TranLogic.Customer.StoreCreditBalance
                Case btnTenderEBT.Name
                    ' Display max EBT amount
                    frm.MaxAmount = _TranLogic.QualifiedEBTTotal
            End Select
            ' If there is no balance remaining then no need to show the amount 
            ' already accounted for
            If (_TranLogic.Total - _TranLogic.PaymentTotal) <= 0 Then
                ' When payments already cover or exceed the total, the pad starts at zero instead
                ' of a negative remainder.
                frm.Amount = 0
            Else
                ' Some, but not all has been accounted for, show the remaining amount to be paid
                frm.Amount = _TranLogic.Total - _TranLogic.PaymentTotal
            End If
            ' If there is already an amount entered for this field show it.
            If _TranLogic.Payments.ContainsKey(btn.Key) = True Then
                ' Show the amount currently tendered already along with the remainder left
                frm.Amount += _TranLogic.Payments(btn.Key).Amount
            End If
            ' Any positive limit wins over the prefilled amount, so the pad never opens above the
            ' customer's credit balance or the EBT-qualified total.
            If frm.MaxAmount > 0 AndAlso frm.Amount > frm.MaxAmount Then
                frm.Amount = frm.MaxAmount
            End If
            ' Show the payment window if credit balance not exceeded or being honored
            If frm.ShowDialog() = DialogResult.OK Then
                ' Convert type
                paymentType = DirectCast([Enum].Parse(GetType(TransactionPayment.PaymentTypeEnum), btn.Key, True), TransactionPayment.PaymentTypeEnum)
                ' Update the tender information
                _TranLogic.UpdatePayment(btn.Key, frm.Amount, paymentType)
                ' See if EBT turned on/off for tax exemption
                If btn.Name = btnTenderEBT.Name Then
                    ' Each item with a nonzero quantity is checked again after an EBT change, but
                    ' only when the transaction is taxable. EBT-qualified items lose tax while an
                    ' "EBT" payment is present, and every other item gets tax set back on.
                    For Each p In _TranLogic.Items.Values
                        ' See if an item has quantity
                        If p.Quantity <> 0 Then
                            ' See if product should even be taxed
                            If _TranLogic.IsTaxable = True Then
                                ' See if it is EBT eligable
                                If p.IsEBTQualified = True AndAlso _TranLogic.Payments.ContainsKey("EBT") = True Then
                                    ' Set tax to false
                                    _TranLogic.UpdateItem(p, False, TransactionLogic.ColumnTypeEnum.IsTaxable, True)
                                Else
                                    ' Set tax back
                                    _TranLogic.UpdateItem(p, True, TransactionLogic.ColumnTypeEnum.IsTaxable, True)
                                End If
                            End If
                        End If
                    Next
                End If
                ' Update balance due
                UpdateScreen()
                ' Update the pole display to show amount entered and the restult if it applies.
                pole.QuickUpdate(String.Format("{0} {1}", If(_TranLogic.Type = TransactionLogic.TransactionTypeEnum.Sale, "Tender", "Credit as"), paymentType.ToString()), Global.POS.GlobalObjects.Options.FormatPrice(frm.Amount).PadLeft(20, CChar(" ")))
            End If
            ' The pad is disposed only after its Amount has been read. The other tender types
            ' panel is hidden afterwards even when the button was disabled.
            frm.Dispose()
        End If
        pnlOtherTenderTypes.Visible = False
    End Sub
#End Region

#Region "Processing and Voiding"
    ''' <summary>
    ''' Deletes each selected grid row by the "Key" column of its bound DataRowView. The guard needs
    ''' a bound DataTable with rows and at least one selected row, and the user must confirm before
    ''' anything is removed.
    ''' </summary>
    Private Sub GridDeleteItem()
        If dgSaleItems.DataSource IsNot Nothing AndAlso
            CType(dgSaleItems.DataSource, DataTable).Rows.Count > 0 AndAlso
            dgSaleItems.SelectedRows.Count > 0 Then
            ' Confirm delete
            If MessageBoxEx.Show(String.Format("Are you sure you want to delete the selected item(s) from the current transaction?{0}{0}This action cannot be undone.", Environment.NewLine), "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Delete all selected rows
                For Each dr As DataGridViewRow In dgSaleItems.SelectedRows
                    ' Remove Row
                    _TranLogic.DeleteItem(CType(dr.DataBoundItem, DataRowView).Row("Key").ToString())
                Next
                ' Update totals
                UpdateScreen()
                ' Update Toolbar
                EnableToolbarButtonsAndMenu()
                ' Focus item scan box 
                txtItemSearch.Focus()
            End If
        End If
    End Sub

    '***************************************************************************************************
    '* Saves the transaction and resets the system back to a new transaction.
    '***************************************************************************************************
    Private Sub SaveTransaction()
        ' Check if we have a transaction
        If _TranLogic Is Nothing Then
            ' With no transaction there is nothing to save; the cursor is still reset at the end.
            MessageBoxEx.Show("There is no transaction to save.", "Save Aborted", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Set busy cursor
            Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor show before the save blocks the UI thread.
            Application.DoEvents()
            ' Save transaction
            Dim rid As Integer
            ' Passes False, while ProcessTransaction and VoidTransaction pass True. A result of 0
            ' counts as failure, and the form is reset only on success, so a failed save keeps the
            ' current transaction on screen for another try.
            rid = _TranLogic.SaveTransaction(False)
            ' Check result and process print and pole
            If rid = 0 Then
                ' Failed
                MessageBoxEx.Show("Transaction failed to save to database.  Processing aborted.  Please try again.", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Success
                If MessageBoxEx.Show("Transaction saved.", "Success", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, Nothing, Nothing, "OK", "Print" & Environment.NewLine & "Receipt") = DialogResult.Cancel Then
                    ' Print receipt
                    ProcessHardwareRequest(String.Empty, String.Empty, False, False, True)
                End If
                ' Reset form
                ResetAll()
            End If
        End If
        ' Set default cursor
        Cursor = Cursors.Default
    End Sub
#Region "Payment Processing Handlers"
    ''' <summary>
    ''' Refuses Credit transactions because this handler can only charge a card. It builds the
    ''' payment dialog from the CREDIT amount and the merchant settings. The dialog opens only if
    ''' SetupPaymentForm succeeds, because AndAlso skips ShowDialog after a failed setup. On OK it
    ''' copies the authorization details onto the CREDIT payment and returns True, so
    ''' ProcessTransaction goes on to save.
    ''' </summary>
    Private Function ProcessPayment_ElementPaymentServices() As Boolean
        Dim frm As Browser

        If _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Credit Then
            MessageBoxEx.Show(String.Format("Aborting: Card processor '{0}' does not support credits to a random card.{1}{1}Please issue a refund instead of a credit.  Issuing a refund will credit the original card used.", Global.POS.GlobalObjects.Options.MerchantProcessorType, Environment.NewLine), "Transaction Type Not Supported for Cards", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        ' Payments("CREDIT") must already exist; ProcessTransaction calls this only after checking
        ' for that key.
        frm = New Browser(Global.POS.GlobalObjects.Options.MerchantProcessorType, _TranLogic.Type, Global.POS.GlobalObjects.Options.TerminalDescr, Global.POS.GlobalObjects.Options.UserName, Global.POS.GlobalObjects.Options.FormatPrice(_TranLogic.Payments("CREDIT").Amount), _TranLogic.TransactionNumber.ToString())
        frm.MerchantUsername = Global.POS.GlobalObjects.Options.MerchantUsername
        frm.MerchantPassword = Global.POS.GlobalObjects.Options.MerchantPassword
        frm.MerchantPostUrl = Global.POS.GlobalObjects.Options.MerchantPostUrl
        'Show payment window and process transaction once initialized
        If frm.SetupPaymentForm() AndAlso frm.ShowDialog() = DialogResult.OK Then
            ' Let UI Display
            Application.DoEvents()
            ' Update credit card information
            _TranLogic.Payments("CREDIT").PaymentAuthCode = frm.PaymentAuthCode
            _TranLogic.Payments("CREDIT").PaymentTransactionId = frm.PaymentTransactionId
            _TranLogic.Payments("CREDIT").PaymentNumber = frm.LastFour
            _TranLogic.Payments("CREDIT").CardLogo = frm.CardLogo
            _TranLogic.Payments("CREDIT").Swiped = frm.Swiped
            Return (True)
        End If
        Return (False)
    End Function

    ''' <summary>
    ''' Follows the same flow as the browser handler, also rejecting Credit. It has no separate
    ''' setup step, passes the merchant key id and key text from options, and always records Swiped
    ''' as False.
    ''' </summary>
    Private Function ProcessPayment_AlphaCardServices() As Boolean
        Dim frm As AlphaCardQuickClick

        If _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Credit Then
            MessageBoxEx.Show(String.Format("Aborting: Card processor '{0}' does not support credits to a random card.{1}{1}Please issue a refund instead of a credit.  Issuing a refund will credit the original card used.", Global.POS.GlobalObjects.Options.MerchantProcessorType, Environment.NewLine), "Transaction Type Not Supported for Cards", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        frm = New AlphaCardQuickClick(Global.POS.GlobalObjects.Options.MerchantProcessorType, Global.POS.GlobalObjects.Options.TerminalDescr, Global.POS.GlobalObjects.Options.UserName, Global.POS.GlobalObjects.Options.FormatPrice(_TranLogic.Payments("CREDIT").Amount), _TranLogic.TransactionNumber.ToString())
        frm.MerchantUsername = Global.POS.GlobalObjects.Options.MerchantUsername
        frm.MerchantPassword = Global.POS.GlobalObjects.Options.MerchantPassword
        frm.MerchantPostUrl = Global.POS.GlobalObjects.Options.MerchantPostUrl
        frm.MerchantKeyId = Global.POS.GlobalObjects.Options.MerchantKeyId
        frm.MerchantKeyText = Global.POS.GlobalObjects.Options.MerchantKeyText
        'Show payment window and process transaction once initialized
        If frm.ShowDialog() = DialogResult.OK Then
            ' Let UI Display
            Application.DoEvents()
            ' Update credit card information
            _TranLogic.Payments("CREDIT").PaymentAuthCode = frm.PaymentAuthCode
            _TranLogic.Payments("CREDIT").PaymentTransactionId = frm.PaymentTransactionId
            _TranLogic.Payments("CREDIT").PaymentNumber = frm.LastFour
            _TranLogic.Payments("CREDIT").CardLogo = frm.CardLogo
            _TranLogic.Payments("CREDIT").Swiped = False
            Return (True)
        End If
        Return (False)
    End Function

    ''' <summary>
    ''' Hands the charge to a CardProcessor object instead of a dialog and always requests a Sale,
    ''' which matches the earlier rejection of Credit transactions.
    ''' </summary>
    Private Function ProcessPayment_AssurePayLink() As Boolean
        Dim ps As CardProcessor

        If _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Credit Then
            MessageBoxEx.Show(String.Format("Aborting: Card processor '{0}' does not support credits to a random card.{1}{1}Please issue a refund instead of a credit.  Issuing a refund will credit the original card used.", Global.POS.GlobalObjects.Options.MerchantProcessorType, Environment.NewLine), "Transaction Type Not Supported for Cards", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' Setup AssurePayLink class
        ps = New CardProcessor()
        ' The processor runs an external terminal application whose path comes from options.
        ps.MerchantTerminalAppPath = Global.POS.GlobalObjects.Options.MerchantVTDllFile

        ' Process Card
        Select Case ps.ProcessCard(Global.POS.GlobalObjects.Options.MerchantProcessorType, ICommon.TransactionTypeEnum.Sale, Global.POS.GlobalObjects.Options.FormatPrice(_TranLogic.Payments("CREDIT").Amount), _TranLogic.TransactionNumber.ToString(), Nothing, Nothing, Nothing, Nothing, False, Global.POS.GlobalObjects.Options.TerminalDescr, Global.POS.GlobalObjects.Options.UserName)
            ' Only Success writes card details onto the CREDIT payment and lets processing
            ' continue.
            Case CardProcessor.ProcessResultEnum.Success
                _TranLogic.Payments("CREDIT").PaymentAuthCode = ps.PaymentAuthCode
                _TranLogic.Payments("CREDIT").PaymentTransactionId = ps.PaymentTransactionId
                _TranLogic.Payments("CREDIT").PaymentNumber = ps.LastFour
                _TranLogic.Payments("CREDIT").CardLogo = ps.CardLogo
                _TranLogic.Payments("CREDIT").Swiped = ps.Swiped
                Return (True)
            ' These results show the processor's own message. UserAbort returns False silently, so
            ' the user is not shown an error after choosing to cancel.
            Case CardProcessor.ProcessResultEnum.[Error], _
                CardProcessor.ProcessResultEnum.SystemError, _
                CardProcessor.ProcessResultEnum.SetupError, _
                CardProcessor.ProcessResultEnum.Declined, _
                CardProcessor.ProcessResultEnum.UnknownError
                MessageBoxEx.Show(ps.ErrorMessage, "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return (False)
            Case CardProcessor.ProcessResultEnum.UserAbort
                Return (False)
            ' Any result not listed above still fails, with a generic message.
            Case Else
                MessageBoxEx.Show("Unknown Result", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return (False)
        End Select
    End Function


    ''' <summary>
    ''' Used for any processor type that the dispatch in ProcessTransaction does not match. It
    ''' passes the transaction type on without a Credit check, and it leaves Swiped untouched, so
    ''' the payment keeps whatever value it already had.
    ''' </summary>
    Private Function ProcessPayment_Integrated() As Boolean
        Dim frm As CardInfo

        frm = New CardInfo(Global.POS.GlobalObjects.Options.MerchantProcessorType, _TranLogic.Type, Global.POS.GlobalObjects.Options.FormatPrice(_TranLogic.Payments("CREDIT").Amount), _TranLogic.TransactionNumber.ToString())
        frm.MerchantUsername = Global.POS.GlobalObjects.Options.MerchantUsername
        frm.MerchantPassword = Global.POS.GlobalObjects.Options.MerchantPassword
        frm.MerchantPostUrl = Global.POS.GlobalObjects.Options.MerchantPostUrl
        If frm.ShowDialog() = DialogResult.OK Then
            ' Let UI Display
            Application.DoEvents()
            ' Update credit card information
            _TranLogic.Payments("CREDIT").PaymentAuthCode = frm.PaymentAuthCode
            _TranLogic.Payments("CREDIT").PaymentTransactionId = frm.PaymentTransactionId
            _TranLogic.Payments("CREDIT").PaymentNumber = frm.LastFour
            _TranLogic.Payments("CREDIT").CardLogo = frm.CardLogo
            Return (True)
        End If
        Return (False)
    End Function

    ''' <summary>
    ''' Used when no processor is configured. The dialog supplies only an authorization code and
    ''' last four digits, so no transaction id is stored for the payment.
    ''' </summary>
    Private Function ProcessPayment_Manual() As Boolean
        Dim frm As ManualCardInfo

        frm = New ManualCardInfo
        If frm.ShowDialog() = DialogResult.OK Then
            ' Let UI Display
            Application.DoEvents()
            ' Update credit card information
            _TranLogic.Payments("CREDIT").PaymentAuthCode = frm.PaymentAuthCode
            _TranLogic.Payments("CREDIT").PaymentNumber = frm.LastFour
            Return (True)
        End If
        Return (False)
    End Function

#End Region

    ''' <summary>
    ''' Runs checkout in a fixed order: check number, card charge, save, receipt and pole, follow-up
    ''' dialog, reset. Cancelling or failing either of the first two steps returns before the save,
    ''' so the transaction stays open.
    ''' </summary>
    Private Sub ProcessTransaction()
        Dim frmFollowUp As ProcessFollowUp
        Dim frmCheck As InputBoxEx
        Dim rid As Integer

        ' Validate if we can process the transaction
        If btnProcessTransaction.Enabled Then
            ' Set busy cursor
            Cursor = Cursors.WaitCursor
            ' DoEvents repaints with the wait cursor before any dialog or save.
            Application.DoEvents()

            ' See if we need to collect additional payment information
            If _TranLogic.Payments.ContainsKey("CHECK") Then
                ' Get check number
                frmCheck = New InputBoxEx("Enter Check Number", "Check Number (optional)", 20)
                ' Cancelling the check-number prompt stops checkout before any card is charged,
                ' and the cursor is reset by hand because of the early exit.
                If frmCheck.ShowDialog() <> DialogResult.OK Then
                    ' Abort transaction
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                Application.DoEvents()
                ' A blank or whitespace entry is stored as "Not Set"; any other entry is stored as
                ' typed, without trimming.
                _TranLogic.Payments("CHECK").PaymentNumber = If(frmCheck.Value.Trim = "", "Not Set", frmCheck.Value)
            End If

            ' Process credit card if one was given
            If _TranLogic.Payments.ContainsKey("CREDIT") Then
                Dim cardSuccess As Boolean
                ' The configured processor name picks the handler: none means manual entry, three
                ' named types have their own handlers, and anything else goes to the integrated
                ' card dialog.
                Select Case CardProcessor.GetProcessorType(Global.POS.GlobalObjects.Options.MerchantProcessorType)
                    Case CardProcessor.ProcessorTypeEnum.None
                        cardSuccess = ProcessPayment_Manual()
                    Case CardProcessor.ProcessorTypeEnum.Element_Payment_Services
                        cardSuccess = ProcessPayment_ElementPaymentServices()
                    Case CardProcessor.ProcessorTypeEnum.Alpha_Card_Services
                        cardSuccess = ProcessPayment_AlphaCardServices()
                    Case CardProcessor.ProcessorTypeEnum.Assure_Secure_Processing
                        cardSuccess = ProcessPayment_AssurePayLink()
                    Case Else
                        cardSuccess = ProcessPayment_Integrated()
                End Select
                ' A failed or cancelled card step leaves the transaction unsaved, though a check
                ' number entered above stays on the CHECK payment.
                If cardSuccess = False Then
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            ' Save transaction
            rid = _TranLogic.SaveTransaction(True)
            ' Check result and process print and pole
            If rid = 0 Then
                ' Failed
                MessageBoxEx.Show("Transaction failed to save to database.  Processing aborted.  Please try again.", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' Success
                ' Process hardware and print receipt
                ProcessHardwareRequest("Change Due", Mid(Global.POS.GlobalObjects.Options.FormatPrice(_TranLogic.ChangeDue), 1, 20).PadLeft(20, CChar(" ")))
                ' Show follow up
                frmFollowUp = New ProcessFollowUp(_TranLogic)
                ' An Abort result from the follow-up dialog resets the form and logs the user out;
                ' any other result only resets.
                If frmFollowUp.ShowDialog() = DialogResult.Abort Then
                    ResetAll()
                    Cursor = Cursors.Default
                    LogOut()
                    Exit Sub
                End If
                ' Reset form
                ResetAll()
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Needs the enabled Void button and the user's confirmation, then the VOID permission, either
    ''' for the current user or through a manager override with LOGIN and VOID keys. It saves the
    ''' transaction, records a void row linked to the saved id and keeps that void id. It returns
    ''' True only when every step succeeds.
    ''' </summary>
    Private Function VoidTransaction() As Boolean
        Dim rid As Integer

        ' Verify void is available
        If btnVoid.Enabled AndAlso _
            MessageBoxEx.Show(String.Format("Are you sure you want to Void the current transaction?{0}{0}This action cannot be undone.", Environment.NewLine), "Confirm Void", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Check permissions
            If Global.POS.GlobalObjects.Options.UserPermissionGranted("VOID") = False AndAlso _
                IsManagerAuthorizationGranted(New String() {"LOGIN", "VOID"}) = False Then
                ' Denied permission returns False with no message from this method.
                Return (False)
            End If
            ' Save transaction as logged with void
            rid = _TranLogic.SaveTransaction(True)
            ' Check result
            If rid <> 0 Then
                ' Add void
                _TranLogic.TransactionVoidId = _TranLogic.InsertTransactionVoid(rid)
                ' Show result
                ProcessHardwareRequest(String.Format("{0} Voided", _TranLogic.Type.ToString()), " ", False, False, False)
                ' Confirm void complete
                MessageBoxEx.Show("Transaction voided successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Reset form
                ResetAll()
                ' Void success
                Return (True)
            Else
                ' Void failed
                MessageBoxEx.Show("Transaction failed to void.  Please try again.", "Void Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        Return (False)
    End Function

    ''' <summary>
    ''' Builds a receipt printer from options, prints the customer receipt and, for card payments, a
    ''' merchant copy, then updates the pole. Print errors are shown but do not stop the later
    ''' steps. Enum.Parse throws if the driver or pulse option text is not a member name of its
    ''' enum.
    ''' </summary>
    Private Sub ProcessHardwareRequest(ByVal poleMsgLine1 As String, ByVal poleMsgLine2 As String, Optional ByVal popDrawer As Boolean = True, Optional ByVal printMerchantCopy As Boolean = True, Optional ByVal IsWorkOrder As Boolean = False)
        Dim p As ReceiptPrinter

        p = New ReceiptPrinter()
        ' Setup device name
        p.OPOSDeviceName = Global.POS.GlobalObjects.Options.PrinterOPOSDeviceName
        p.DeviceName = Global.POS.GlobalObjects.Options.PrinterDeviceName
        p.PrinterDriver = CType([Enum].Parse(GetType(ReceiptPrinter.DriverTypeEnum), Global.POS.GlobalObjects.Options.PrinterDriver), CalteTia.Business.Hardware.ReceiptPrinter.DriverTypeEnum)
        ' The barcode holds the transaction number only when the receipt barcode option is on;
        ' otherwise it is Nothing.
        p.BarcodeText = If(Global.POS.GlobalObjects.Options.PrinterReceiptBarcode, _TranLogic.TransactionNumber.ToString(), Nothing)
        p.BarcodeShowText = Global.POS.GlobalObjects.Options.PrinterReceiptBarcodeShowText
        p.BoldTotal = Global.POS.GlobalObjects.Options.PrinterReceiptBoldTotal
        p.AllowCutPaper = Global.POS.GlobalObjects.Options.PrinterReceiptCut
        ' The drawer opens only when the caller allows it, a CASH or CHECK payment exists and the
        ' drawer option is on, so card-only sales never open it.
        If popDrawer AndAlso (_TranLogic.Payments.ContainsKey("CASH") OrElse _TranLogic.Payments.ContainsKey("CHECK")) Then
            p.AllowOpenDrawer = Global.POS.GlobalObjects.Options.PrinterDrawerOpen
        Else
            p.AllowOpenDrawer = False
        End If
        p.DrawerPulse = CType([Enum].Parse(GetType(ReceiptPrinter.DrawerPulseEnum), Global.POS.GlobalObjects.Options.PrinterDrawerPulse), CalteTia.Business.Hardware.ReceiptPrinter.DrawerPulseEnum)
        p.ReceiptImage = _TranLogic.ReceiptImage(IsWorkOrder:=IsWorkOrder)
        p.TransactionId = _TranLogic.TransactionId
        ' Work orders print without totals.
        p.HideTotals = IsWorkOrder
        ' Print customer receipt
        If p.Print() = False Then
            MessageBoxEx.Show(p.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Print merchant copy
        If printMerchantCopy AndAlso _TranLogic.Payments.ContainsKey("CREDIT") Then
            ' The merchant copy reuses the same printer settings but asks for the merchant receipt
            ' image without the work-order flag.
            p.ReceiptImage = _TranLogic.ReceiptImage(merchantcopy:=True)
            ' Print merchant receipt
            If p.Print() = False Then
                MessageBoxEx.Show(p.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        ' Dispose of print class
        p = Nothing

        ' Update pole
        pole.QuickUpdate(poleMsgLine1, poleMsgLine2)
        ' The pole timer is turned off so this message stays shown; ResetAll turns it back on when
        ' a pole port is configured.
        poleTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens the drawer without printing, so only device, driver and pulse settings are needed. It
    ''' does not check the drawer-open option that ProcessHardwareRequest uses.
    ''' </summary>
    Public Sub ProcessHardwareNoSale(Optional ByVal updatePole As Boolean = True)
        Dim p As ReceiptPrinter

        p = New ReceiptPrinter()
        ' Setup device name
        p.OPOSDeviceName = Global.POS.GlobalObjects.Options.PrinterOPOSDeviceName
        p.DeviceName = Global.POS.GlobalObjects.Options.PrinterDeviceName
        p.PrinterDriver = CType([Enum].Parse(GetType(ReceiptPrinter.DriverTypeEnum), Global.POS.GlobalObjects.Options.PrinterDriver), CalteTia.Business.Hardware.ReceiptPrinter.DriverTypeEnum)
        p.DrawerPulse = CType([Enum].Parse(GetType(ReceiptPrinter.DrawerPulseEnum), Global.POS.GlobalObjects.Options.PrinterDrawerPulse), CalteTia.Business.Hardware.ReceiptPrinter.DrawerPulseEnum)

        ' Open drawer - no print
        p.OpenDrawer()
        ' Dispose of print class
        p = Nothing

        ' Update pole
        If updatePole Then
            pole.QuickUpdate("Drawer Open", "No Sale")
            poleTimer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form instance. It returns True only when the override
    ''' dialog ends with OK, and it disposes the dialog on both paths.
    ''' </summary>
    Public Shared Function IsManagerAuthorizationGranted(ByVal PermissionKeys() As String) As Boolean
        Dim frm As ManagerOverride

        frm = New ManagerOverride(PermissionKeys)
        If frm.ShowDialog = DialogResult.OK Then
            frm.Dispose()
            Return (True)
        End If
        frm.Dispose()
        Return (False)
    End Function

#End Region

    ''' <summary>
    ''' The grid is unbound before _TranLogic is dropped, so it stops showing the old items table.
    ''' Taxable and Sale are restored as defaults, and the next InitializeTransaction creates a
    ''' fresh transaction.
    ''' </summary>
    Private Sub ResetAll()
        ' Unbind datasource for tag lines
        dgSaleItems.DataSource = Nothing

        ' Reset transaction
        _TranLogic = Nothing
        SetTransactionIsTaxable(True)
        SetTransactionType(TransactionLogic.TransactionTypeEnum.Sale)

        ' Reset form
        UpdateScreen()
        ' Update toolbar
        EnableToolbarButtonsAndMenu()
        ' Clear search box fields
        txtCustSearch.Text = Nothing
        txtCustSearch.MarkSearchAsDefault()
        txtItemSearch.Focus()
        txtItemSearch.MarkSearchAsDefault()
        ' Hide other tender types if visible
        pnlOtherTenderTypes.Visible = False

        ' Update pole display to ready default
        If Global.POS.GlobalObjects.Options.PolePortName <> "None" Then
            ' The timer is re-enabled only when the pole port option is not "None", but the ready
            ' message below is sent either way.
            poleTimer.Enabled = True
        End If
        pole.QuickUpdate(Global.POS.GlobalObjects.Options.PoleReadyMessageLine1, Global.POS.GlobalObjects.Options.PoleReadyMessageLine2)
    End Sub

    ''' <summary>
    ''' Returns True at once when the global DrawerOpen flag is set. Otherwise it looks for an open
    ''' drawer for this terminal and returns True if one exists, without setting the flag, so the
    ''' next call queries again. With no open drawer it may prompt for a starting amount, then
    ''' inserts a drawer row and sets the flag only when the insert returns a positive id.
    ''' </summary>
    Public Function OpenDrawer() As Boolean
        Dim drawer As Global.POS.Drawer.Data.DrawerLogic
        Dim dtDrawer As DataTable
        Dim frm As Global.POS.Drawer.Forms.CashDrawerOpen

        If Global.POS.GlobalObjects.Options.DrawerOpen Then Return (True)

        ' Get open drawer
        drawer = New Global.POS.Drawer.Data.DrawerLogic()
        dtDrawer = drawer.SelectOpenDrawer(Global.POS.GlobalObjects.Options.TerminalId)
        ' If there is no open drawer for this terminal, open a new one
        If dtDrawer Is Nothing OrElse dtDrawer.Rows.Count = 0 Then
            ' Check if we are supposed to get an amount entered first
            If Global.POS.GlobalObjects.Options.PromptStartingAmount Then
                ' Prompt amount
                frm = New Global.POS.Drawer.Forms.CashDrawerOpen()
                frm.DecimalPlaces = Global.POS.GlobalObjects.Options.DecimalPlaces
                frm.DrawerStartingAmount = Global.POS.GlobalObjects.Options.DrawerStartingAmount
                ' Inside this branch the option is always True, so the dialog starts with
                ' prompting on and the user can turn it off.
                frm.PromptStartingAmount = Global.POS.GlobalObjects.Options.PromptStartingAmount
                If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' Update amount
                    If frm.SaveNewStartingCashAmount = True Then
                        Global.POS.GlobalObjects.Options.DrawerStartingAmount = frm.DrawerStartingAmount
                    End If
                    ' Update if they don't want to be prompted anymore as on regsiter open
                    Global.POS.GlobalObjects.Options.PromptStartingAmount = frm.PromptStartingAmount
                Else
                    ' Cancelling the prompt returns False and creates no drawer row.
                    Return (False)
                End If
            End If
            ' Create new drawer entry
            If drawer.InsertOpenDrawer() > 0 Then
                Global.POS.GlobalObjects.Options.DrawerOpen = True
                Return (True)
            End If
            Return (False)
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Same pattern as OpenDrawer, except the SessionOpen flag is also set when an existing session
    ''' is found, so later calls skip the query. It returns False only when inserting a new session
    ''' does not return a positive id.
    ''' </summary>
    Public Function OpenSession() As Boolean
        Dim session As Global.POS.Session.Data.SessionLogic
        Dim dt As DataTable

        If Global.POS.GlobalObjects.Options.SessionOpen Then Return (True)

        ' Get open session
        session = New Global.POS.Session.Data.SessionLogic()
        dt = session.SelectSession(False)
        ' If there is no open session, open one
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            If session.InsertBeginSession > 0 Then
                Global.POS.GlobalObjects.Options.SessionOpen = True
                Return (True)
            Else
                Return (False)
            End If
        Else
            Global.POS.GlobalObjects.Options.SessionOpen = True
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Does nothing when a transaction already exists, so it can be called before every item entry.
    ''' A new transaction gets an invoice number, its taxable flag from btnTax and its type from
    ''' btnTranTypeSale (Credit when that button is unchecked). Its ItemsDataTable is bound to the
    ''' grid, which is where GridDeleteItem reads the "Key" column.
    ''' </summary>
    Private Sub InitializeTransaction()
        If _TranLogic Is Nothing Then
            ' 1) create transaction
            _TranLogic = New TransactionLogic()
            _TranLogic.AssignInvoiceNumber()
            ' 2) set if taxed selected yet for transaction
            _TranLogic.IsTaxable = btnTax.Checked
            ' 3) set type of transaction
            If btnTranTypeSale.Checked Then
                _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Sale
            Else
                _TranLogic.Type = TransactionLogic.TransactionTypeEnum.Credit
            End If
            ' 4) bind transaction to grid
            dgSaleItems.DataSource = _TranLogic.ItemsDataTable
        End If
    End Sub

End Class
