Imports CalteTia.Business.Hardware

''' <summary>
''' Shows a saved receipt (its lines are separated by Chr(27), as Receipt builds them) and reprints
''' it on the receipt printer set in the options.
''' </summary>
Public Class ReceiptPreview

    Public Property TransactionId As Integer
    Public Property TransactionNumber As String
    Public Property ReceiptImage As String

    Private Sub ReceiptPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.appicon
        Me.Text = String.Format("Receipt - Transaction #{0}", TransactionNumber)
        txtReceipt.Lines = If(ReceiptImage, "").Split(Chr(27))
        txtReceipt.Select(0, 0)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim p As New ReceiptPrinter()
        p.OPOSDeviceName = Global.POS.GlobalObjects.Options.PrinterOPOSDeviceName
        p.DeviceName = Global.POS.GlobalObjects.Options.PrinterDeviceName
        p.PrinterDriver = CType([Enum].Parse(GetType(ReceiptPrinter.DriverTypeEnum), Global.POS.GlobalObjects.Options.PrinterDriver), ReceiptPrinter.DriverTypeEnum)
        p.BarcodeText = If(Global.POS.GlobalObjects.Options.PrinterReceiptBarcode, TransactionNumber, Nothing)
        p.BarcodeShowText = Global.POS.GlobalObjects.Options.PrinterReceiptBarcodeShowText
        p.BoldTotal = Global.POS.GlobalObjects.Options.PrinterReceiptBoldTotal
        p.AllowCutPaper = Global.POS.GlobalObjects.Options.PrinterReceiptCut
        p.AllowOpenDrawer = False
        p.ReceiptImage = ReceiptImage
        p.TransactionId = TransactionId
        If Not p.Print() Then
            CalteTia.Business.MessageBoxEx.Show(p.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

End Class
