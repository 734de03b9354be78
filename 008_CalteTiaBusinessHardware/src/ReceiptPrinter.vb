' Chooses and runs one of three receipt output paths, configured through properties before Print
' or OpenDrawer is called. The paths are an OPOS printer through OPOS_Printer and OPOS_CashDrawer,
' a Windows driver through the Epson class, or a full-page invoice through ReportLogic. Print and
' OpenDrawer first decide whether a device is configured at all, and return True without doing
' anything when it is not. Failures on most paths are stored as text in ErrorMessage with a False
' result. The Load methods fill ComboBoxes for a settings screen with driver types, drawer pulse
' lengths and installed printers.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports POS.Reporting

Public Class ReceiptPrinter

#Region " Enumeration Declarations "

    Public Enum DrawerPulseEnum
        A_50ms
        B_100ms
        C_150ms
        D_200ms
        E_250ms
    End Enum

    Public Enum DriverTypeEnum
        OPOS_Driver
        POSX_or_EPSON_Windows_Driver
        Full_Page_Windows_Printer
    End Enum

#End Region

#Region " Private Variable Declarations "

    ''' <summary>
    ''' _oposDeviceName is used only by the OPOS path, and _deviceName only by the Windows driver
    ''' and full-page paths.
    ''' </summary>
    Private _oposDeviceName As String
    Private _deviceName As String
    Private _printerDriver As DriverTypeEnum

    Private _errorMessage As String

    Private _showBarcodeText As Boolean
    ''' <summary>
    ''' Barcode value for the receipt; when it is Nothing, both the OPOS and Windows driver paths
    ''' skip the barcode.
    ''' </summary>
    Private _barcodeText As String
    Private _cutPaper As Boolean
    Private _openDrawer As Boolean
    Private _boldTotal As Boolean
    Private _drawerPulse As DrawerPulseEnum
    Private _receiptImage As String
    ''' <summary>
    ''' Passed only to the full-page path, together with the two hide flags.
    ''' </summary>
    Private _transactionId As Integer
    Private _hidePrices As Boolean
    Private _hideTotals As Boolean

#End Region

#Region " Public Property Declarations "

    Public Property OPOSDeviceName() As String
        Get
            Return _oposDeviceName
        End Get
        Set(ByVal value As String)
            _oposDeviceName = value
        End Set
    End Property

    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal value As String)
            _deviceName = value
        End Set
    End Property

    Public Property PrinterDriver() As DriverTypeEnum
        Get
            Return _printerDriver
        End Get
        Set(ByVal value As DriverTypeEnum)
            _printerDriver = value
        End Set
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Property BarcodeShowText() As Boolean
        Get
            Return _showBarcodeText
        End Get
        Set(ByVal Value As Boolean)
            _showBarcodeText = Value
        End Set
    End Property

    Public Property BarcodeText() As String
        Get
            Return _barcodeText
        End Get
        Set(ByVal Value As String)
            _barcodeText = Value
        End Set
    End Property

    Public Property AllowCutPaper() As Boolean
        Get
            Return _cutPaper
        End Get
        Set(ByVal Value As Boolean)
            _cutPaper = Value
        End Set
    End Property

    Public Property AllowOpenDrawer() As Boolean
        Get
            Return _openDrawer
        End Get
        Set(ByVal Value As Boolean)
            _openDrawer = Value
        End Set
    End Property

    Public Property BoldTotal() As Boolean
        Get
            Return _boldTotal
        End Get
        Set(ByVal Value As Boolean)
            _boldTotal = Value
        End Set
    End Property

    Public Property DrawerPulse() As DrawerPulseEnum
        Get
            Return _drawerPulse
        End Get
        Set(ByVal value As DrawerPulseEnum)
            _drawerPulse = value
        End Set
    End Property

    Public Property ReceiptImage() As String
        Get
            Return _receiptImage
        End Get
        Set(ByVal value As String)
            _receiptImage = value
        End Set
    End Property

    Public Property TransactionId() As Integer
        Get
            Return _transactionId
        End Get
        Set(ByVal value As Integer)
            _transactionId = value
        End Set
    End Property

    Public Property HidePrices() As Boolean
        Get
            Return _hidePrices
        End Get
        Set(ByVal value As Boolean)
            _hidePrices = value
        End Set
    End Property

    Public Property HideTotals() As Boolean
        Get
            Return _hideTotals
        End Get
        Set(ByVal value As Boolean)
            _hideTotals = value
        End Set
    End Property

#End Region

#Region " Public Function Declarations "

    ''' <summary>
    ''' A Windows-driver or full-page setup counts as configured when DeviceName is not "None", and
    ''' an OPOS setup when OPOSDeviceName is not blank; an unconfigured printer returns True as if
    ''' it had printed. DeviceName must not be Nothing, since Trim is called on it first, and
    ''' OPOSDeviceName is read only when the first test fails.
    ''' </summary>
    Public Function Print() As Boolean

        If (_deviceName.Trim() <> "None" AndAlso (_printerDriver = DriverTypeEnum.POSX_or_EPSON_Windows_Driver OrElse _printerDriver = DriverTypeEnum.Full_Page_Windows_Printer)) OrElse (_oposDeviceName.Trim() <> "" AndAlso _printerDriver = DriverTypeEnum.OPOS_Driver) Then
            Select Case _printerDriver
                Case DriverTypeEnum.OPOS_Driver : Return PrintOPOS()
                Case DriverTypeEnum.POSX_or_EPSON_Windows_Driver : Return PrintPosxEpsonWinDriver()
                Case DriverTypeEnum.Full_Page_Windows_Printer : Return PrintFullPage()
                Case Else
                    _errorMessage = "Invalid printer driver type."
                    Return False
            End Select
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Hands the work to ReportLogic with the Windows printer name and the hide flags. Any
    ''' exception is stored in ErrorMessage, and the Finally block disposes ReportLogic on both
    ''' outcomes.
    ''' </summary>
    Private Function PrintFullPage() As Boolean

        Dim objReportLogic As ReportLogic = Nothing

        Try

            objReportLogic = New ReportLogic()
            objReportLogic.PrintInvoice(_transactionId, _deviceName, _hidePrices, _hideTotals)
            Return True

        Catch ex As Exception
            _errorMessage = ex.Message
            Return False
        Finally
            If objReportLogic IsNot Nothing Then
                objReportLogic.Dispose()
            End If
        End Try

    End Function

    ''' <summary>
    ''' The drawer object is disposed before the printer object is created. Nothing here catches
    ''' exceptions, so any thrown by the OPOS objects reach the caller of Print. On a False result
    ''' the printer's message is copied, which can be the constructor's open or claim failure.
    ''' </summary>
    Private Function PrintOPOS() As Boolean

        If _openDrawer Then
            Using Drawer As New OPOS_CashDrawer(_oposDeviceName)
                Drawer.OpenCashDrawer()
            End Using
        End If

        Using Printer As New OPOS_Printer(_oposDeviceName)
            Printer.AllowCutPaper = _cutPaper
            Printer.ShowBarcodeText = _showBarcodeText
            If Printer.Print(_barcodeText, _receiptImage, _boldTotal) Then
                Return True
            Else
                _errorMessage = Printer.ErrorMessage
                Return False
            End If
        End Using

    End Function

    ''' <summary>
    ''' Steps run in this order: drawer pulse, receipt text, Code 128 barcode, cut, then EndPrint.
    ''' Any exception along the way returns False with its message.
    ''' </summary>
    Private Function PrintPosxEpsonWinDriver() As Boolean

        Try

            Dim objPrinter As New Epson(_deviceName)

            If _openDrawer Then
                objPrinter.OpenDrawer(_drawerPulse, False)
            End If

            objPrinter.Print(_receiptImage, _boldTotal)

            If _barcodeText IsNot Nothing Then
                objPrinter.PrintBarcode(_barcodeText, _showBarcodeText, Epson.BarcodeStyleEnum.Code128)
            End If

            If _cutPaper Then
                objPrinter.CutPaper()
            End If

            objPrinter.EndPrint()

            Return True

        Catch ex As Exception
            _errorMessage = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only OPOS and Windows-driver setups can open the drawer; a full-page setup fails the first
    ''' test and returns True without any action, as does an unconfigured device. The Return inside
    ''' the Using block still disposes the drawer object.
    ''' </summary>
    Public Function OpenDrawer() As Boolean

        If (_deviceName.Trim() <> "None" AndAlso _printerDriver = DriverTypeEnum.POSX_or_EPSON_Windows_Driver) OrElse (_oposDeviceName.Trim() <> "" AndAlso _printerDriver = DriverTypeEnum.OPOS_Driver) Then
            Select Case _printerDriver
                Case DriverTypeEnum.OPOS_Driver
                    Try
                        Using Drawer As New OPOS_CashDrawer(_oposDeviceName)
                            Drawer.OpenCashDrawer()
                            Return True
                        End Using
                    Catch ex As Exception
                        _errorMessage = ex.Message
                        Return False
                    End Try
                Case DriverTypeEnum.POSX_or_EPSON_Windows_Driver
                    Try
                        Dim objPrinter As New Epson(_deviceName)
                        objPrinter.OpenDrawer(_drawerPulse, False)
                        objPrinter.EndPrint()
                        Return True
                    Catch ex As Exception
                        _errorMessage = ex.Message
                        Return False
                    End Try
                Case Else
                    _errorMessage = "Invalid printer driver type."
                    Return False
            End Select
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Underscores are shown as spaces, while the raw enum name is kept alongside the display text.
    ''' </summary>
    Public Sub LoadDrivers(ByVal cbo As ComboBox)

        For Each sName As String In System.Enum.GetNames(GetType(DriverTypeEnum))
            cbo.Items.Add(New ComboBoxItem(sName.Replace("_", " "), sName))
        Next

    End Sub

    ''' <summary>
    ''' The display text is the part after the underscore, so B_100ms shows as "100ms".
    ''' </summary>
    Public Sub LoadDrawerPulses(ByVal cbo As ComboBox)

        For Each sName As String In System.Enum.GetNames(GetType(DrawerPulseEnum))
            cbo.Items.Add(New ComboBoxItem(sName.Split("_"c).Last, sName))
        Next

    End Sub

    ''' <summary>
    ''' Errors while listing installed printers are ignored, which leaves whatever names were added
    ''' before the failure.
    ''' </summary>
    Public Sub LoadPrinters(ByVal cbo As ComboBox)

        Try
            For Each sName As String In PrinterSettings.InstalledPrinters
                cbo.Items.Add(sName)
            Next
        Catch ex As Exception
            'Ignore Exception
        End Try

    End Sub

#End Region

End Class
