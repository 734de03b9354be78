' Checks that ReceiptPrinter sends a sample sale through the OPOS driver and the Windows driver in
' a fixed order: drawer kick, business-name header, receipt lines, bold total, barcode and cut.
' Each instance points POS_DEVICE_LOG at its own temp file and sets the business name used for the
' header, and Dispose clears the variable and deletes the file. NewPrinter turns every feature on.
' Individual tests then turn features off or set the device to None, and the last test uses a pole
' display on a port that cannot open.
Imports CalteTia.Business.Hardware
Imports POS.GlobalObjects

' 008's ReceiptPrinter through its drivers, on the device stand-ins (stubs/OposPOSPrinter, stubs/OposCashDrawer,
' stubs/PrintDevice), which record what they are sent to the file POS_DEVICE_LOG names.
Public Class HardwareTests
    Implements IDisposable

    ''' <summary>
    ''' The per-instance GUID means no test reads another test's device lines.
    ''' </summary>
    Private ReadOnly _log As String = Path.Combine(Path.GetTempPath(), "pos_devices_" & Guid.NewGuid().ToString("N") & ".log")

    Public Sub New()
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", _log)
        ' The printer prints this name as the first text line, after 15 leading spaces.
        Options.BusinessName = "Corner Store"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("POS_DEVICE_LOG", Nothing)
        If File.Exists(_log) Then File.Delete(_log)
    End Sub

    ' A sale receipt as 016's TransactionLogic.ReceiptImage builds it: 012 Receipt lines joined by Chr(27).
    Private Shared Function SaleReceipt() As String
        Dim rcpt As New Receipt()
        rcpt.AppendLineFormat("{0}: #{1}", "Sale", "10023")
        ' Pads of 10 + 18 + 11 make the header line, and the item line below uses 20 + 8 + 11 plus
        ' a trailing space.
        rcpt.AppendLineFormat("{0}{1}{2}", rcpt.PadRight("Item", 10), rcpt.PadLeft("Qty", 18), rcpt.PadLeft("Ext", 11))
        rcpt.AppendSeparator()
        rcpt.AppendLineFormat("{0}{1}{2}{3}", rcpt.PadRight("SKU-1", 20), rcpt.PadLeft("1", 8), rcpt.PadLeft("10.13", 11), " ")
        rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight("Total", 10), rcpt.PadLeft("11.10", 20), Receipt.HAlignEnum.Right)
        rcpt.AppendLineFormat("{0} {1} ", rcpt.PadRight("Cash", 12), rcpt.PadLeft("20.00", 18), Receipt.HAlignEnum.Right)
        Return rcpt.Receipt
    End Function

    Private Shared Function NewPrinter(driver As ReceiptPrinter.DriverTypeEnum) As ReceiptPrinter
        ' Every feature is on: OPOS device Unit1 for the OPOS driver, a device name for the
        ' Windows driver, a 100 ms drawer pulse, a barcode with text, a bold total, the cut and
        ' the drawer.
        Dim p As New ReceiptPrinter()
        p.OPOSDeviceName = "Unit1"
        p.DeviceName = "TM-T88"
        p.PrinterDriver = driver
        p.DrawerPulse = ReceiptPrinter.DrawerPulseEnum.B_100ms
        p.BarcodeText = "10023"
        p.BarcodeShowText = True
        p.BoldTotal = True
        p.AllowCutPaper = True
        p.AllowOpenDrawer = True
        p.ReceiptImage = SaleReceipt()
        Return p
    End Function

    Private Function Recorded() As String()
        ' When nothing is sent, no device writes the file, so a missing log reads as no lines.
        Return If(File.Exists(_log), File.ReadAllLines(_log), New String() {})
    End Function

    <Fact>
    Public Sub Opos_Print_KicksTheDrawerThenPrintsEveryLineBarcodeAndCut()
        Dim p As ReceiptPrinter = NewPrinter(ReceiptPrinter.DriverTypeEnum.OPOS_Driver)
        Assert.True(p.Print(), p.ErrorMessage)

        Dim log As String() = Recorded()
        ' The drawer opens before any text, and the header follows right after it.
        Assert.Equal("OPOS drawer Unit1: DRAWER OPEN", log(0))
        Assert.Equal("OPOS printer Unit1: TEXT" & Space(15) & "Corner Store", log(1))
        Assert.Contains("OPOS printer Unit1: TEXT Sale: #10023", log)
        Assert.Contains("OPOS printer Unit1: TEXT SKU-1                      1      10.13 ", log)
        ' With BoldTotal on, the Total line is printed upper-case in bold, wide text.
        Assert.Contains("OPOS printer Unit1: TEXT(bold,wide) TOTAL          11.10", log)
        ' The OPOS path prints Code39, and the barcode is second to last, just before the cut.
        Assert.Equal("OPOS printer Unit1: BARCODE Code39 10023 (text below)", log(log.Length - 2))
        Assert.Equal("OPOS printer Unit1: CUT", log.Last())
    End Sub

    <Fact>
    Public Sub Epson_Print_KicksTheDrawerThenPrintsEveryLineBarcodeAndCut()
        Dim p As ReceiptPrinter = NewPrinter(ReceiptPrinter.DriverTypeEnum.POSX_or_EPSON_Windows_Driver)
        Assert.True(p.Print(), p.ErrorMessage)

        Dim log As String() = Recorded()
        ' On this driver, B_100ms becomes pin 2 with a 100 ms pulse.
        Assert.Equal("Printer TM-T88: DRAWER OPEN pin 2 100ms", log(0))
        Assert.Equal("Printer TM-T88: TEXT" & Space(15) & "Corner Store", log(1))
        ' The last receipt line, the Cash line, arrives unchanged after the image is split on
        ' Chr(27).
        Assert.Contains("Printer TM-T88: TEXT " & SaleReceipt().Split(Chr(27)).Last(), log)
        Assert.Contains("Printer TM-T88: TEXT(bold,wide) TOTAL          11.10", log)
        ' This driver prints the barcode as Code128 rather than Code39.
        Assert.Equal("Printer TM-T88: BARCODE Code128 10023 (text below)", log(log.Length - 2))
        Assert.Equal("Printer TM-T88: CUT", log.Last())
    End Sub

    ' No Sale: the drawer alone, nothing printed.
    <Theory>
    <InlineData(ReceiptPrinter.DriverTypeEnum.OPOS_Driver, "OPOS drawer Unit1: DRAWER OPEN")>
    <InlineData(ReceiptPrinter.DriverTypeEnum.POSX_or_EPSON_Windows_Driver, "Printer TM-T88: DRAWER OPEN pin 2 100ms")>
    Public Sub OpenDrawer_KicksTheDrawerOnly(driver As ReceiptPrinter.DriverTypeEnum, expected As String)
        Assert.True(NewPrinter(driver).OpenDrawer())
        ' Exactly one line is written, the drawer kick, with no text, barcode or cut.
        Assert.Equal({expected}, Recorded())
    End Sub

    ' The drawer opens only when allowed, the paper is cut only when allowed, the total is bold only when asked.
    <Theory>
    <InlineData(ReceiptPrinter.DriverTypeEnum.OPOS_Driver)>
    <InlineData(ReceiptPrinter.DriverTypeEnum.POSX_or_EPSON_Windows_Driver)>
    Public Sub Print_LeavesOutDrawerCutAndBoldWhenNotAllowed(driver As ReceiptPrinter.DriverTypeEnum)
        Dim p As ReceiptPrinter = NewPrinter(driver)
        p.AllowOpenDrawer = False
        p.AllowCutPaper = False
        p.BoldTotal = False
        p.BarcodeText = Nothing
        Assert.True(p.Print(), p.ErrorMessage)

        Dim log As String() = Recorded()
        ' None of the turned-off features may appear, and with no barcode text no barcode is
        ' printed.
        Assert.DoesNotContain(log, Function(l) l.Contains("DRAWER") OrElse l.Contains("CUT") OrElse l.Contains("BARCODE") OrElse l.Contains("(bold"))
        ' Single needs exactly one Total line in the receipt, and without BoldTotal that line is
        ' printed as it stands.
        Dim totalLine As String = SaleReceipt().Split(Chr(27)).Single(Function(l) l.Trim().StartsWith("Total"))
        Assert.Contains(log, Function(l) l.EndsWith(": TEXT " & totalLine))
    End Sub

    ' A printer set to "None" (the default) prints nothing and counts as success.
    <Fact>
    Public Sub Print_WithNoPrinterConfigured_DoesNothing()
        Dim p As ReceiptPrinter = NewPrinter(ReceiptPrinter.DriverTypeEnum.POSX_or_EPSON_Windows_Driver)
        ' A device name of None means no printer, so both calls succeed and the log stays empty.
        p.DeviceName = "None"
        Assert.True(p.Print())
        Assert.True(p.OpenDrawer())
        Assert.Empty(Recorded())
    End Sub

    ' A pole whose port can't be opened leaves the reason and keeps its old lines, so the next update retries.
    <Fact>
    Public Sub Pole_QuickUpdate_OnAPortThatCannotOpen_KeepsTheErrorAndRetries()
        ' The port path does not exist, so opening it fails.
        Dim pole As New PoleDisplay("/dev/no-such-pole", 9600, "None", 8, "One")
        pole.QuickUpdate("Sale Total", "11.10")
        Assert.False(String.IsNullOrEmpty(pole.ErrorMessage))
        ' LastUpdate stays at MinValue and Line1 stays Nothing, showing that nothing was recorded
        ' as displayed.
        Assert.Equal(Date.MinValue, pole.LastUpdate)
        Assert.Null(pole.Line1)
    End Sub
End Class
