' Drives an OPOS receipt printer through the OPOS POSPrinter control. The constructor opens,
' claims and enables the named device, Print sends one receipt as a buffered transaction, and
' Dispose disables, releases and closes it. Print only works when the constructor got as far as
' enabling the device; otherwise it returns False and ErrorMessage still holds the constructor's
' failure text. Set the two flags before calling Print, which reads them for the barcode caption
' and the final cut.
Imports OposPOSPrinter_1_8_Lib
Friend Class OPOS_Printer
    Implements IDisposable

    Private OPOSPOSPrinter1 As OPOSPOSPrinter = New OPOSPOSPrinterClass()
    Private _errorMessage As String
    Private _showBarcodeText As Boolean = False
    Private _cutPaper As Boolean = True

    Public Property ShowBarcodeText() As Boolean
        Get
            Return _showBarcodeText
        End Get
        Set(ByVal Value As Boolean)
            _showBarcodeText = Value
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

    Public ReadOnly Property DeviceEnabled() As Boolean
        Get
            Return OPOSPOSPrinter1.DeviceEnabled
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property

    ''' <summary>
    ''' Each step checks ResultCode and stops at the first failure, so a failed open or claim leaves
    ''' DeviceEnabled False. The claim waits up to 1000 ms for the device.
    ''' </summary>
    Public Sub New(ByVal DeviceName As String)

        With OPOSPOSPrinter1
            .Open(DeviceName)
            If .ResultCode() <> 0 Then
                _errorMessage = "Unable to connect to receipt printer."
                Exit Sub
            End If

            .ClaimDevice(1000)
            If .ResultCode() <> 0 Then
                _errorMessage = "Unable to claim control of the receipt printer."
                .Close()
                Exit Sub
            End If

            .DeviceEnabled = True
        End With

    End Sub

    ''' <summary>
    ''' Returns False without touching ErrorMessage when the device is not enabled. ReceiptImage
    ''' holds receipt lines separated by the escape character, and each segment is printed as its
    ''' own line.
    ''' </summary>
    Public Function Print(ByVal transactionNumber As String, ByVal ReceiptImage As String, Optional ByVal BoldTotalLine As Boolean = False) As Boolean

        If Me.DeviceEnabled = False Then
            Return False
        End If

        Dim ESC As String = Chr(27)

        With OPOSPOSPrinter1

            ' Between this call and the matching PTR_TP_NORMAL call the printer buffers the
            ' output, so the receipt, barcode and cut are sent together.
            .TransactionPrint(Constants.PTR_S_RECEIPT, Constants.PTR_TP_TRANSACTION)

            Dim sLine() As String = ReceiptImage.Split(Chr(27))

            For Each sText As String In sLine
                ' A line whose first 20 characters trim to TOTAL is reprinted bold and
                ' double-wide, with the amount taken from characters 20 to 39. For example, an
                ' amount of 12.50 is padded with 10 spaces so that the label and amount together
                ' fill 20 characters.
                If BoldTotalLine AndAlso sText.Length >= 20 AndAlso sText.Substring(0, 20).Trim().ToUpper() = "TOTAL" Then
                    Dim Total As String = CStr(sText.Substring(20, 20)).Trim()
                    .PrintNormal(Constants.PTR_S_RECEIPT, ESC & "|bC" & ESC & "|2CTOTAL" & Strings.StrDup(15 - Total.Length, " ") & Total & vbCrLf)
                Else
                    .PrintNormal(Constants.PTR_S_RECEIPT, sText & vbCrLf)
                End If
            Next sText

            If transactionNumber IsNot Nothing Then
                .PrintNormal(Constants.PTR_S_RECEIPT, vbCrLf)

                ' Values under 20 characters get a Code 39 barcode half the receipt line width,
                ' longer ones the full width, 40 dots high and centred.
                If transactionNumber.ToString().Length < 20 Then
                    .PrintBarCode(Constants.PTR_S_RECEIPT, transactionNumber.ToString(), Constants.PTR_BCS_Code39, 40, .RecLineWidth / 2, Constants.PTR_BC_CENTER, If(_showBarcodeText, Constants.PTR_BC_TEXT_BELOW, Constants.PTR_BC_TEXT_NONE))
                Else
                    .PrintBarCode(Constants.PTR_S_RECEIPT, transactionNumber.ToString(), Constants.PTR_BCS_Code39, 40, .RecLineWidth, Constants.PTR_BC_CENTER, If(_showBarcodeText, Constants.PTR_BC_TEXT_BELOW, Constants.PTR_BC_TEXT_NONE))
                End If
            End If

            If _cutPaper Then
                ' Without a cutter, five blank lines are fed instead.
                If .CapRecPapercut() Then
                    .PrintNormal(Constants.PTR_S_RECEIPT, ESC & "|fP")
                Else
                    .PrintNormal(Constants.PTR_S_RECEIPT, vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf)
                End If
            End If

            .TransactionPrint(Constants.PTR_S_RECEIPT, Constants.PTR_TP_NORMAL)

            ' Only the result of the closing transaction call is checked here. On failure,
            ' ClearOutput discards whatever output the printer still holds.
            If .ResultCode() <> 0 Then
                _errorMessage = "Unable to print to the receipt printer."
                .ClearOutput()
                Return False
            End If
        End With

        Return True

    End Function

#Region " IDisposable Support "

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overloads Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes every Dispose call after the first do nothing.
        If Not Me.disposedValue Then
            With OPOSPOSPrinter1
                .DeviceEnabled = False
                .ReleaseDevice()
                .Close()
            End With
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
