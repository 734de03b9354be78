' Shows the amount, change and transaction number of a finished transaction, and offers a receipt
' reprint, a gift receipt and a drawer open. Both print buttons go through PrintReceipt.
' PrintReceipt builds a fresh receipt printer from Options and the TransactionLogic passed to the
' constructor.
Imports CalteTia.Business
Imports POS.GlobalObjects

Public Class ProcessFollowUp

    Private _tranLogic As Transaction.Data.TransactionLogic

    Public Sub New(ByRef tranLogic As Transaction.Data.TransactionLogic)

        InitializeComponent()

        _tranLogic = tranLogic

        ' The labels are filled once here and are not refreshed if the transaction changes later.
        lblAmount.Text = Options.FormatPrice(_tranLogic.Total)
        lblChange.Text = Options.FormatPrice(_tranLogic.ChangeDue)
        lblTran.Text = _tranLogic.TransactionNumber.ToString
        btnGiftReceipt.Enabled = Options.PrinterDriver <> "None"
        ' Reprint and gift receipt are both disabled when the driver option is "None".
        btnReprint.Enabled = btnGiftReceipt.Enabled
        btnOpenDrawer.Enabled = Options.PrinterDrawerOpen AndAlso Options.PrinterDriver <> "Full_Page_Windows_Printer"
    End Sub

    Private Sub btnReprint_Click(sender As System.Object, e As System.EventArgs) Handles btnReprint.Click
        PrintReceipt(False)
    End Sub

    Private Sub btnGiftReceipt_Click(sender As System.Object, e As System.EventArgs) Handles btnGiftReceipt.Click
        PrintReceipt(True)
    End Sub

    Sub PrintReceipt(Optional ByVal isGiftReceipt As Boolean = False)
        Dim printer As New Hardware.ReceiptPrinter
        printer.OPOSDeviceName = Options.PrinterOPOSDeviceName
        printer.DeviceName = Options.PrinterDeviceName
        ' Enum.Parse throws if the driver option string is not a DriverTypeEnum member name.
        printer.PrinterDriver = [Enum].Parse(GetType(Hardware.ReceiptPrinter.DriverTypeEnum), Options.PrinterDriver)
        printer.BarcodeText = If(Options.PrinterReceiptBarcode, _tranLogic.TransactionNumber.ToString, Nothing)
        printer.BarcodeShowText = Options.PrinterReceiptBarcodeShowText
        printer.BoldTotal = Options.PrinterReceiptBoldTotal
        printer.AllowCutPaper = Options.PrinterReceiptCut
        ' Printing from this form never opens the drawer; only btnOpenDrawer does.
        printer.AllowOpenDrawer = False
        printer.DrawerPulse = [Enum].Parse(GetType(Hardware.ReceiptPrinter.DrawerPulseEnum), Options.PrinterDrawerPulse)
        printer.ReceiptImage = _tranLogic.ReceiptImage(False, False, isGiftReceipt, False)
        printer.TransactionId = _tranLogic.TransactionId
        ' A gift receipt hides both prices and totals. The same flag also shapes the receipt
        ' image.
        printer.HidePrices = isGiftReceipt
        printer.HideTotals = isGiftReceipt

        ' A failed print only reports printer.ErrorMessage; there is no retry.
        If Not printer.Print Then MessageBoxEx.Show(printer.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)
        printer = Nothing
    End Sub

    Private Sub btnOpenDrawer_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenDrawer.Click
        My.Forms.CashFootprintPOS.NoSale(True)
    End Sub

End Class
