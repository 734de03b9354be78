' Shows a transaction and its associated transactions in a list, and voids the ones not yet voided
' once the user confirms. The constructor fills lvwTrans from the data layer and stores each row's
' TransactionId in the item's Tag. The click handler loads each pending item's transaction and
' calls ProcessCardVoid to reverse any credit payment. It then records the void with the resulting
' processor id and calls ProcessHardwareRequest to print receipts. Each list item's text also
' serves as the status that decides which rows still need processing.
Imports CalteTia.Business.MessageBoxEx
Imports caltetia_processing = CalteTia.Business.CardProcessing.Objects

Public Class Void
    ''' <summary>
    ''' Used only by the constructor to fill the list; each transaction voided in the click handler
    ''' is loaded into a new TransactionLogic instead.
    ''' </summary>
    Private _tranLogic As New Transaction.Data.TransactionLogic
    Private _transactionId As Integer

    Public Sub New(ByVal transactionId As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _transactionId = transactionId
        lvwTrans.Items.Clear()
        'Load the applicable records
        Dim table As DataTable = _tranLogic.SelectTransaction_AllAssociated(_transactionId)
        ' If the result is Nothing or has no rows, the list stays empty and the void button has
        ' nothing to process.
        If (Not table Is Nothing AndAlso table.Rows.Count > 0) Then
            For Each row As DataRow In table.Rows
                ' The first column holds the status text; the click handler compares it with
                ' "voided" to skip rows, and sets it after a void succeeds.
                Dim lvItem As New ListViewItem(row.Item("Status").ToString())
                lvItem.SubItems.Add(row.Item("TypeDescr").ToString())
                lvItem.SubItems.Add(row.Item("TransactionNumber").ToString())
                lvItem.SubItems.Add(row.Item("DateEntered").ToString())
                lvItem.SubItems.Add(GlobalObjects.Options.FormatPrice(Decimal.Parse(row.Item("Total").ToString())))
                ' The id is kept as a string and parsed back with Integer.Parse when the row is
                ' voided.
                lvItem.Tag = row.Item("TransactionId").ToString()
                lvwTrans.Items.Add(lvItem)
            Next
        End If
    End Sub

    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        ' Only an explicit No cancels, and it sets the dialog result to Cancel before anything is
        ' changed.
        If (MessageBoxEx.Show("Are you sure you want to void all applicable transactions?  This action cannot be undone.", "Confirm Void", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Return
        End If

        Dim blnError As Boolean = False

        ' The store session and the cash drawer must both be open; if either is not, a message is
        ' shown and the handler returns without voiding anything or changing DialogResult.
        If Not CashFootprintPOS.OpenSession Then
            MessageBoxEx.Show("Transaction can not be processed until the store has been opened.", "Store Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If Not CashFootprintPOS.OpenDrawer Then
            MessageBoxEx.Show("Transaction can not be processed until the cash drawer starting amount has been established.", "Cash Drawer Not Open", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'Enable the toolbar buttons
        CashFootprintPOS.EnableToolbarButtonsAndMenu()

        'Process card void
        For Each itm As ListViewItem In lvwTrans.Items
            ' The check ignores case, so rows already voided are passed over, whether they were
            ' loaded that way or marked during an earlier click that stopped partway; a retry
            ' resumes with the rest.
            If itm.Text.ToLower <> "voided" Then
                'Get the transaction
                Dim tranLogic As New Transaction.Data.TransactionLogic
                tranLogic.GetTransaction(Integer.Parse(itm.Tag.ToString), False)

                'Process any return card request
                Dim lId As Long = ProcessCardVoid(tranLogic)
                ' A negative id means the card void failed or had nothing to reference; the row
                ' keeps its status, blnError stays False, and the loop moves on to the next row.
                If (lId < 0) Then
                    'Skip this transaction
                    Continue For
                End If

                'Add a void record
                Dim voidId As Integer = tranLogic.InsertTransactionVoid(tranLogic.TransactionId, lId)
                ' Any nonzero id from InsertTransactionVoid counts as success, and zero stops the
                ' whole loop. After a processor void, lId is the processor's id, e.g. 5012, and it
                ' is stored with the void record; with no credit payment, or with the processor
                ' type "None", it is 0.
                If voidId Then
                    ' This is set before ProcessHardwareRequest runs, so the void id is already on
                    ' the object the receipt image is built from.
                    tranLogic.TransactionVoidId = voidId

                    '4. Hardware Options
                    ProcessHardwareRequest(tranLogic)

                    'Update the status
                    itm.Text = "Voided"
                Else
                    'Error. Stop on this transaction
                    blnError = True
                    ' Rows voided earlier in this pass stay voided; the error flag suppresses the
                    ' success message and the OK result below.
                    MessageBoxEx.Show(String.Format("Failed to void transaction #{0}.  Void process aborted. Please try again.", tranLogic.TransactionNumber), "Void Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit For
                End If
            End If
        Next

        ' This is reached after a full pass, including one where some card voids were skipped.
        If Not blnError Then
            MessageBoxEx.Show("Transactions voided successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Public Sub ProcessHardwareRequest(ByRef voidTranLogic As Transaction.Data.TransactionLogic)
        '2. Print a receipt
        '	Print a receipt on the receipt printer using same design as original sales receipt.
        Dim printer As New CalteTia.Business.Hardware.ReceiptPrinter
        printer.OPOSDeviceName = GlobalObjects.Options.PrinterOPOSDeviceName
        printer.DeviceName = GlobalObjects.Options.PrinterDeviceName
        ' Enum.Parse throws if the stored driver name is not a member of DriverTypeEnum; the
        ' drawer pulse setting below is parsed the same way.
        printer.PrinterDriver = [Enum].Parse(GetType(CalteTia.Business.Hardware.ReceiptPrinter.DriverTypeEnum), GlobalObjects.Options.PrinterDriver)
        ' When receipt barcodes are enabled, the barcode carries the transaction number; otherwise
        ' it is left as Nothing.
        printer.BarcodeText = If(GlobalObjects.Options.PrinterReceiptBarcode, voidTranLogic.TransactionNumber.ToString, Nothing)
        printer.BarcodeShowText = GlobalObjects.Options.PrinterReceiptBarcodeShowText
        printer.BoldTotal = GlobalObjects.Options.PrinterReceiptBoldTotal
        printer.AllowCutPaper = GlobalObjects.Options.PrinterReceiptCut

        ' The drawer can open only when the transaction had a cash or check payment, and then only
        ' if the drawer-open option allows it; a credit-only void never opens it.
        If (voidTranLogic.Payments.ContainsKey("CASH") Or voidTranLogic.Payments.ContainsKey("CHECK")) Then
            printer.AllowOpenDrawer = GlobalObjects.Options.PrinterDrawerOpen
        Else
            printer.AllowOpenDrawer = False
        End If

        printer.DrawerPulse = [Enum].Parse(GetType(CalteTia.Business.Hardware.ReceiptPrinter.DrawerPulseEnum), GlobalObjects.Options.PrinterDrawerPulse)
        printer.ReceiptImage = voidTranLogic.ReceiptImage(False, False, False, False)
        printer.TransactionId = voidTranLogic.TransactionId

        ' A print failure is reported but does not undo the void, which the caller has already
        ' recorded.
        If Not printer.Print Then
            MessageBoxEx.Show(printer.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        'Print a second receipt for card payments
        If voidTranLogic.Payments.ContainsKey("CREDIT") Then
            ' The same configured printer is reused and only ReceiptImage changes, built this time
            ' with its second flag set.
            printer.ReceiptImage = voidTranLogic.ReceiptImage(False, True, False, False)
            If Not printer.Print Then
                MessageBoxEx.Show(printer.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        printer = Nothing
    End Sub

    ''' <summary>
    ''' Returns the processor's id when a credit payment is voided through a processor. Returns 0
    ''' when there is no credit payment or the processor type is "None". Returns -1 when the caller
    ''' should skip the transaction, after the reason has been shown to the user.
    ''' </summary>
    Public Function ProcessCardVoid(ByRef voidTranLogic As Transaction.Data.TransactionLogic) As Long
        '1. Void the credit card transaction
        '	Collect the transaction number with which the original sale was processed. 
        '	Process the void through the card processing solution using this transaction number to identify the sale that is being voided.
        '	Receive the void transaction number and print this on the voided sales receipt.
        'Process any void card request
        If voidTranLogic.Payments.ContainsKey("CREDIT") Then
            'Check processor
            If GlobalObjects.Options.MerchantProcessorType = "None" Then
                ' With no processor configured, the payment is marked VOIDED and its id is cleared
                ' in memory, so the void record receives 0.
                voidTranLogic.Payments("CREDIT").PaymentAuthCode = "VOIDED"
                voidTranLogic.Payments("CREDIT").PaymentTransactionId = 0L
                Return 0
            End If

            ' A zero id on a credit payment leaves nothing for the processor to use as a
            ' reference.
            If (voidTranLogic.Payments("CREDIT").PaymentTransactionId = 0L) Then
                MessageBoxEx.Show("There is not an original processing ID available to use as a reference to void this transaction.  Void aborted.", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return -1
            End If

            'Process with card processor
            Dim processor As New CalteTia.Business.CardProcessing.CardProcessor
            ' The merchant credentials, endpoints and terminal application path are copied from
            ' options on every call.
            processor.MerchantUsername = GlobalObjects.Options.MerchantUsername
            processor.MerchantPassword = GlobalObjects.Options.MerchantPassword
            processor.MerchantPostUrl = GlobalObjects.Options.MerchantPostUrl
            processor.MerchantQueryUrl = GlobalObjects.Options.MerchantQueryUrl
            processor.MerchantTerminalAppPath = GlobalObjects.Options.MerchantVTDllFile
            ' The void is identified by the payment's original processor id. The amount is the
            ' credit amount passed through FormatPrice and converted back with CDec, and the
            ' transaction number, terminal description and user name are sent along with it.
            Select Case processor.ProcessCard(GlobalObjects.Options.MerchantProcessorType, caltetia_processing.ICommon.TransactionTypeEnum.Void, CDec(GlobalObjects.Options.FormatPrice(voidTranLogic.Payments("CREDIT").Amount)), voidTranLogic.TransactionNumber.ToString, Nothing, Nothing, Nothing, voidTranLogic.Payments("CREDIT").PaymentTransactionId, Nothing, GlobalObjects.Options.TerminalDescr, GlobalObjects.Options.UserName)
                Case CalteTia.Business.CardProcessing.CardProcessor.ProcessResultEnum.Success
                    ' On success, the payment receives the processor's auth code, new id and card
                    ' logo before the caller inserts the void record and prints.
                    voidTranLogic.Payments("CREDIT").PaymentAuthCode = processor.PaymentAuthCode
                    voidTranLogic.Payments("CREDIT").PaymentTransactionId = processor.PaymentTransactionId
                    voidTranLogic.Payments("CREDIT").CardLogo = processor.CardLogo
                    Return processor.PaymentTransactionId
                Case CalteTia.Business.CardProcessing.CardProcessor.ProcessResultEnum.Declined, _
                     CalteTia.Business.CardProcessing.CardProcessor.ProcessResultEnum.[Error], _
                     CalteTia.Business.CardProcessing.CardProcessor.ProcessResultEnum.SystemError, _
                     CalteTia.Business.CardProcessing.CardProcessor.ProcessResultEnum.UnknownError, _
                     CalteTia.Business.CardProcessing.CardProcessor.ProcessResultEnum.SetupError
                    ' Every listed failure category shows the processor's error message and
                    ' returns -1, so only this transaction is skipped and the caller's loop
                    ' continues.
                    MessageBoxEx.Show(processor.ErrorMessage, "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
                Case Else
                    MessageBoxEx.Show("Unknown Result", "Processing Failed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return -1
            End Select
        End If

        Return 0
    End Function
End Class
