' Holds the program's settings as Shared fields behind Shared properties, so all code in the
' process reads and writes one copy of each value. Nothing in this class loads or saves them:
' callers must assign them before use, and an unassigned field holds its initializer or its type's
' default (Nothing, 0 or False). The few methods only read this state. FormatQuantity and
' FormatPrice build "N" format strings from the decimal-place settings, UserPermissionGranted
' looks up the permission dictionary, ReportPrinterDeviceName falls back to the system default
' printer, and AcceptedExtPaymentCount counts enabled payment flags by reflection.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Has no instance members, so it works as a process-wide store, and there is no locking around any
''' field.
''' </summary>
Public Class Options
  ''' <summary>
  ''' Const values are copied into calling assemblies at compile time, so changing one of these also
  ''' requires rebuilding those callers.
  ''' </summary>
  Public Const DEFAULT_ITEM_TYPE As String = "Single Item"
  Public Const DEFAULT_DRAWER_ADJUSTMENT_TYPE As String = "Add Cash"
  ''' <summary>
  ''' A composite format holding only the value placeholder, so
  ''' String.Format(NEGATIVE_NUMBER_FORMAT, -5) yields "-5" with no parentheses or sign change.
  ''' </summary>
  Public Const NEGATIVE_NUMBER_FORMAT As String = "{0}"

  ''' <summary>
  ''' Stored exactly as assigned, with no parsing or validation here.
  ''' </summary>
  Private Shared _MainSqlServerConnectionString As String
  Public Shared Property MainSqlServerConnectionString() As String
    Get
      Return _MainSqlServerConnectionString
    End Get
    Set(ByVal value As String)
      _MainSqlServerConnectionString = value
    End Set
  End Property

  ''' <summary>
  ''' Starts as FormWindowState.Normal, the enum's zero value, until assigned.
  ''' </summary>
  Private Shared _windowState As FormWindowState
  Public Shared Property WindowState() As FormWindowState
    Get
      Return _windowState
    End Get
    Set(ByVal value As FormWindowState)
      _windowState = value
    End Set
  End Property

  ''' <summary>
  ''' Starts as Size.Empty (0 by 0) until assigned.
  ''' </summary>
  Private Shared _windowSize As Size
  Public Shared Property WindowSize() As Size
    Get
      Return _windowSize
    End Get
    Set(ByVal value As Size)
      _windowSize = value
    End Set
  End Property
#Region "verify data structure"
  ''' <summary>
  ''' Only reads the table; a Nothing table makes the Columns access throw NullReferenceException.
  ''' </summary>
  Public Shared Function VerifyColumnExists(ByRef dt As DataTable, ByVal columnName As String) As Boolean
    Return dt.Columns.Contains(columnName)
  End Function
#End Region
#Region "Marketing"
  ''' <summary>
  ''' Kept as plain strings in memory; nothing in this class reads them.
  ''' </summary>
  Private Shared _marketingAccessToken As String
  Public Shared Property MarketingAccessToken() As String
    Get
      Return _marketingAccessToken
    End Get
    Set(ByVal value As String)
      _marketingAccessToken = value
    End Set
  End Property

  Private Shared _marketingAccessSecret As String
  Public Shared Property MarketingAccessSecret() As String
    Get
      Return _marketingAccessSecret
    End Get
    Set(ByVal value As String)
      _marketingAccessSecret = value
    End Set
  End Property
#End Region
#Region "Merchant Services"
  ''' <summary>
  ''' Starts as the literal text "None" rather than Nothing, so code testing whether a processor is
  ''' configured has to compare against that string.
  ''' </summary>
  Private Shared _merchantProcessorType As String = "None"
  Public Shared Property MerchantProcessorType() As String
    Get
      Return _merchantProcessorType
    End Get
    Set(ByVal value As String)
      _merchantProcessorType = value
    End Set
  End Property
  ''' <summary>
  ''' The merchant fields from here to the end of the region have no initializers, so each stays
  ''' Nothing until assigned; none is validated or combined in this class.
  ''' </summary>
  Private Shared _merchantUsername As String
  Public Shared Property MerchantUsername() As String
    Get
      Return _merchantUsername
    End Get
    Set(ByVal value As String)
      _merchantUsername = value
    End Set
  End Property

  Private Shared _merchantPassword As String
  Public Shared Property MerchantPassword() As String
    Get
      Return _merchantPassword
    End Get
    Set(ByVal value As String)
      _merchantPassword = value
    End Set
  End Property

  Private Shared _merchantPostUrl As String
  Public Shared Property MerchantPostUrl() As String
    Get
      Return _merchantPostUrl
    End Get
    Set(ByVal value As String)
      _merchantPostUrl = value
    End Set
  End Property
  Private Shared _merchantQueryUrl As String
  Public Shared Property MerchantQueryUrl() As String
    Get
      Return _merchantQueryUrl
    End Get
    Set(ByVal value As String)
      _merchantQueryUrl = value
    End Set
  End Property

  ''' <summary>
  ''' Stored as given; nothing here checks that the named files exist.
  ''' </summary>
  Private Shared _merchantVTAppFile As String
  Public Shared Property MerchantVTAppFile() As String
    Get
      Return _merchantVTAppFile
    End Get
    Set(ByVal value As String)
      _merchantVTAppFile = value
    End Set
  End Property

  Private Shared _merchantVTDllFile As String
  Public Shared Property MerchantVTDllFile() As String
    Get
      Return _merchantVTDllFile
    End Get
    Set(ByVal value As String)
      _merchantVTDllFile = value
    End Set
  End Property

  Private Shared _merchantKeyId As String
  Public Shared Property MerchantKeyId() As String
    Get
      Return _merchantKeyId
    End Get
    Set(ByVal value As String)
      _merchantKeyId = value
    End Set
  End Property

  Private Shared _merchantKeyText As String
  Public Shared Property MerchantKeyText() As String
    Get
      Return _merchantKeyText
    End Get
    Set(ByVal value As String)
      _merchantKeyText = value
    End Set
  End Property

#End Region
#Region "Current Settings"
  ''' <summary>
  ''' Reads 0 until assigned.
  ''' </summary>
  Private Shared _TerminalId As Integer
  Public Shared Property TerminalId() As Integer
    Get
      Return _TerminalId
    End Get
    Set(ByVal value As Integer)
      _TerminalId = value
    End Set
  End Property

  Private Shared _TerminalDescr As String
  Public Shared Property TerminalDescr() As String
    Get
      Return _TerminalDescr
    End Get
    Set(ByVal value As String)
      _TerminalDescr = value
    End Set
  End Property

  Private Shared _ShowToolbarImageAndText As Boolean = True
  Public Shared Property ShowToolbarImageAndText() As Boolean
    Get
      Return _ShowToolbarImageAndText
    End Get
    Set(ByVal value As Boolean)
      _ShowToolbarImageAndText = value
    End Set
  End Property

  ''' <summary>
  ''' Decimal default is 0 until assigned.
  ''' </summary>
  Private Shared _DrawerStartingAmount As Decimal
  Public Shared Property DrawerStartingAmount() As Decimal
    Get
      Return _DrawerStartingAmount
    End Get
    Set(ByVal value As Decimal)
      _DrawerStartingAmount = value
    End Set
  End Property

  Private Shared _PromptStartingAmount As Boolean
  Public Shared Property PromptStartingAmount() As Boolean
    Get
      Return _PromptStartingAmount
    End Get
    Set(ByVal value As Boolean)
      _PromptStartingAmount = value
    End Set
  End Property

  ''' <summary>
  ''' DrawerOpen and SessionOpen are independent flags; nothing in this class keeps them consistent
  ''' with each other.
  ''' </summary>
  Private Shared _drawerOpen As Boolean
  Public Shared Property DrawerOpen() As Boolean
    Get
      Return _drawerOpen
    End Get
    Set(ByVal value As Boolean)
      _drawerOpen = value
    End Set
  End Property

  Private Shared _sessionOpen As Boolean
  Public Shared Property SessionOpen() As Boolean
    Get
      Return _sessionOpen
    End Get
    Set(ByVal value As Boolean)
      _sessionOpen = value
    End Set
  End Property

  Private Shared _showSplash As Boolean
  Public Shared Property ShowSplash() As Boolean
    Get
      Return _showSplash
    End Get
    Set(ByVal value As Boolean)
      _showSplash = value
    End Set
  End Property

  Private Shared _checkForUpdates As Boolean
  Public Shared Property CheckForUpdates() As Boolean
    Get
      Return _checkForUpdates
    End Get
    Set(ByVal value As Boolean)
      _checkForUpdates = value
    End Set
  End Property

  Private Shared _posBgImage As String
  Public Shared Property POSBgImage() As String
    Get
      Return _posBgImage
    End Get
    Set(ByVal value As String)
      _posBgImage = value
    End Set
  End Property
#End Region
#Region "Business Settings"
  Private Shared _BusinessId As Integer
  Public Shared Property BusinessId() As Integer
    Get
      Return _BusinessId
    End Get
    Set(ByVal value As Integer)
      _BusinessId = value
    End Set
  End Property

  ''' <summary>
  ''' Receipt.AppendHeader centers at most the first 40 characters of this name and skips the line
  ''' when it is Nothing.
  ''' </summary>
  Private Shared _BusinessName As String
  Public Shared Property BusinessName() As String
    Get
      Return _BusinessName
    End Get
    Set(ByVal value As String)
      _BusinessName = value
    End Set
  End Property

  Private Shared _DefaultSalesTaxId As Integer
  Public Shared Property DefaultSalesTaxId() As Integer
    Get
      Return _DefaultSalesTaxId
    End Get
    Set(ByVal value As Integer)
      _DefaultSalesTaxId = value
    End Set
  End Property

  ''' <summary>
  ''' Feeds FormatPrice; at 0, prices print with no fractional part, e.g. 12.4 shows as "12".
  ''' </summary>
  Private Shared _DecimalPlaces As Integer
  Public Shared Property DecimalPlaces() As Integer
    Get
      Return _DecimalPlaces
    End Get
    Set(ByVal value As Integer)
      _DecimalPlaces = value
    End Set
  End Property

  ''' <summary>
  ''' Used by FormatQuantity unless the caller passes a positive override.
  ''' </summary>
  Private Shared _QuantityDecimalPlaces As Integer
  Public Shared Property QuantityDecimalPlaces() As Integer
    Get
      Return _QuantityDecimalPlaces
    End Get
    Set(ByVal value As Integer)
      _QuantityDecimalPlaces = value
    End Set
  End Property
  ''' <summary>
  ''' Builds a standard "N" format, which also adds the current culture's group separators. With
  ''' QuantityDecimalPlaces 3, FormatQuantity(1234.5) uses "N3" and gives "1,234.500" in an English
  ''' culture, while FormatQuantity(1234.5, 1) gives "1,234.5". An override of 0 or less is ignored,
  ''' so this overload cannot force zero decimals when the setting is higher.
  ''' </summary>
  Public Shared Function FormatQuantity(ByVal number As Decimal, Optional ByVal overrideDecimalPlaces As Integer = 0) As String
    Return number.ToString(String.Format("N{0}", If(overrideDecimalPlaces > 0, overrideDecimalPlaces, QuantityDecimalPlaces)))
  End Function
  ''' <summary>
  ''' Like FormatQuantity but always uses DecimalPlaces and takes no override: with DecimalPlaces 2,
  ''' 1234.5 becomes "1,234.50" in an English culture.
  ''' </summary>
  Public Shared Function FormatPrice(ByVal number As Decimal) As String
    Return number.ToString(String.Format("N{0}", DecimalPlaces))
  End Function

  ''' <summary>
  ''' Not compared with TerminalId anywhere in this class.
  ''' </summary>
  Private Shared _TerminalsAllowed As Integer
  Public Shared Property TerminalsAllowed() As Integer
    Get
      Return _TerminalsAllowed
    End Get
    Set(ByVal value As Integer)
      _TerminalsAllowed = value
    End Set
  End Property

  Private Shared _RegistrationCode As String
  Public Shared Property RegistrationCode() As String
    Get
      Return _RegistrationCode
    End Get
    Set(ByVal value As String)
      _RegistrationCode = value
    End Set
  End Property

  ''' <summary>
  ''' Yes is 0 and Eval is 1, so an unset variable of this type elsewhere reads as Yes; the field
  ''' below is explicitly initialized to Eval instead.
  ''' </summary>
  Public Enum RegisteredTypeEnum
    Yes
    Eval
  End Enum
  Private Shared _Registered As RegisteredTypeEnum = RegisteredTypeEnum.Eval
  Public Shared Property Registered() As RegisteredTypeEnum
    Get
      Return _Registered
    End Get
    Set(ByVal value As RegisteredTypeEnum)
      _Registered = value
    End Set
  End Property

  ''' <summary>
  ''' AcceptedExtPaymentCount finds the Accept* flags by name. Renaming one away from the "Accept"
  ''' prefix drops it from that count, and Credit and Cash are excluded there by their exact names.
  ''' </summary>
  Private Shared _AcceptCredit As Boolean = True
  Public Shared Property AcceptCredit() As Boolean
    Get
      Return _AcceptCredit
    End Get
    Set(ByVal value As Boolean)
      _AcceptCredit = value
    End Set
  End Property
  Private Shared _AcceptCash As Boolean = True
  Public Shared Property AcceptCash() As Boolean
    Get
      Return _AcceptCash
    End Get
    Set(ByVal value As Boolean)
      _AcceptCash = value
    End Set
  End Property

  Private Shared _AcceptCheck As Boolean = True
  Public Shared Property AcceptCheck() As Boolean
    Get
      Return _AcceptCheck
    End Get
    Set(ByVal value As Boolean)
      _AcceptCheck = value
    End Set
  End Property

  Private Shared _AcceptStore_Credit As Boolean = True
  Public Shared Property AcceptStore_Credit() As Boolean
    Get
      Return _AcceptStore_Credit
    End Get
    Set(ByVal value As Boolean)
      _AcceptStore_Credit = value
    End Set
  End Property

  ''' <summary>
  ''' EBT, Gift_Card and Trade_In start False while Check and Store_Credit start True, so with
  ''' defaults AcceptedExtPaymentCount returns 2.
  ''' </summary>
  Private Shared _AcceptEBT As Boolean
  Public Shared Property AcceptEBT() As Boolean
    Get
      Return _AcceptEBT
    End Get
    Set(ByVal value As Boolean)
      _AcceptEBT = value
    End Set
  End Property

  Private Shared _AcceptGift_Card As Boolean
  Public Shared Property AcceptGift_Card() As Boolean
    Get
      Return _AcceptGift_Card
    End Get
    Set(ByVal value As Boolean)
      _AcceptGift_Card = value
    End Set
  End Property

  Private Shared _AcceptTrade_In As Boolean
  Public Shared Property AcceptTrade_In() As Boolean
    Get
      Return _AcceptTrade_In
    End Get
    Set(ByVal value As Boolean)
      _AcceptTrade_In = value
    End Set
  End Property
  Private Shared _EnableTranSave As Boolean
  Public Shared Property EnableTranSave() As Boolean
    Get
      Return _EnableTranSave
    End Get
    Set(ByVal value As Boolean)
      _EnableTranSave = value
    End Set
  End Property

  ''' <summary>
  ''' Not written by Receipt's header code, which prints only the business name, address and phone
  ''' lines.
  ''' </summary>
  Private Shared _ReceiptFooterNotes As String
  Public Shared Property ReceiptFooterNotes() As String
    Get
      Return _ReceiptFooterNotes
    End Get
    Set(ByVal value As String)
      _ReceiptFooterNotes = value
    End Set
  End Property

  Private Shared _AskSellBelowCost As Boolean = True
  Public Shared Property AskSellBelowCost() As Boolean
    Get
      Return _AskSellBelowCost
    End Get
    Set(ByVal value As Boolean)
      _AskSellBelowCost = value
    End Set
  End Property
  ''' <summary>
  ''' Receipt.AppendHeader prints each address line only when it is non-blank. It prints the
  ''' City/State/PostalCode line only when all three are non-Nothing and non-blank.
  ''' </summary>
  Private Shared _Address1 As String
  Public Shared Property Address1() As String
    Get
      Return _Address1
    End Get
    Set(ByVal value As String)
      _Address1 = value
    End Set
  End Property

  Private Shared _Address2 As String
  Public Shared Property Address2() As String
    Get
      Return _Address2
    End Get
    Set(ByVal value As String)
      _Address2 = value
    End Set
  End Property

  Private Shared _City As String
  Public Shared Property City() As String
    Get
      Return _City
    End Get
    Set(ByVal value As String)
      _City = value
    End Set
  End Property

  Private Shared _State As String
  Public Shared Property State() As String
    Get
      Return _State
    End Get
    Set(ByVal value As String)
      _State = value
    End Set
  End Property

  Private Shared _PostalCode As String
  Public Shared Property PostalCode() As String
    Get
      Return _PostalCode
    End Get
    Set(ByVal value As String)
      _PostalCode = value
    End Set
  End Property

  ''' <summary>
  ''' Receipt.AppendHeader skips a phone only when it is Nothing or exactly "(   )    -"; an empty
  ''' string still prints as a centered line of padding.
  ''' </summary>
  Private Shared _Phone1 As String
  Public Shared Property Phone1() As String
    Get
      Return _Phone1
    End Get
    Set(ByVal value As String)
      _Phone1 = value
    End Set
  End Property

  Private Shared _Phone2 As String
  Public Shared Property Phone2() As String
    Get
      Return _Phone2
    End Get
    Set(ByVal value As String)
      _Phone2 = value
    End Set
  End Property

  ''' <summary>
  ''' Not printed by Receipt.AppendHeader.
  ''' </summary>
  Private Shared _Email As String
  Public Shared Property Email() As String
    Get
      Return _Email
    End Get
    Set(ByVal value As String)
      _Email = value
    End Set
  End Property
  ''' <summary>
  ''' The user fields are only stored here; nothing in this class resets them together, so replacing
  ''' the current user means assigning each one.
  ''' </summary>
  Private Shared _UserId As Integer
  Public Shared Property UserId() As Integer
    Get
      Return _UserId
    End Get
    Set(ByVal value As Integer)
      _UserId = value
    End Set
  End Property

  Private Shared _UserName As String
  Public Shared Property UserName() As String
    Get
      Return _UserName
    End Get
    Set(ByVal value As String)
      _UserName = value
    End Set
  End Property

  Private Shared _UserFullName As String
  Public Shared Property UserFullName() As String
    Get
      Return _UserFullName
    End Get
    Set(ByVal value As String)
      _UserFullName = value
    End Set
  End Property

  ''' <summary>
  ''' Starts as an empty dictionary, so every permission check is False until entries are added.
  ''' Keys use the default case-sensitive ordinal string comparison. The setter stores the caller's
  ''' dictionary object itself, so later changes the caller makes to it are seen here.
  ''' </summary>
  Private Shared _UserPermissionCollection As New Dictionary(Of String, Boolean)
  Public Shared Property UserPermissionCollection() As Dictionary(Of String, Boolean)
    Get
      Return _UserPermissionCollection
    End Get
    Set(ByVal value As Dictionary(Of String, Boolean))
      _UserPermissionCollection = value
    End Set
  End Property

  ''' <summary>
  ''' Grants only when the dictionary exists, holds the key and maps it to True. A Nothing
  ''' dictionary, a missing key or a False entry all give False; e.g. with {"A": False}, both "A"
  ''' and "B" return False.
  ''' </summary>
  Public Shared ReadOnly Property UserPermissionGranted(ByVal Key As String) As Boolean
    Get
      If _UserPermissionCollection IsNot Nothing Then
        If _UserPermissionCollection.ContainsKey(Key) Then
          If _UserPermissionCollection(Key) Then
            Return True
          End If
        End If
      End If
      Return False
    End Get
  End Property
#End Region
#Region " Printer Options "
  ''' <summary>
  ''' Starts as the literal text "None" rather than Nothing, so a check for a configured printer has
  ''' to compare against that string.
  ''' </summary>
  Private Shared _printerDeviceName As String = "None"
  Public Shared Property PrinterDeviceName() As String
    Get
      Return _printerDeviceName
    End Get
    Set(ByVal value As String)
      _printerDeviceName = value
    End Set
  End Property

  Private Shared _printerOPOSDeviceName As String = "Unit1"
  Public Shared Property PrinterOPOSDeviceName() As String
    Get
      Return _printerOPOSDeviceName
    End Get
    Set(ByVal value As String)
      _printerOPOSDeviceName = value
    End Set
  End Property
  Private Shared _printerDriver As String = "POSX_or_EPSON_Windows_Driver"
  Public Shared Property PrinterDriver() As String
    Get
      Return _printerDriver
    End Get
    Set(ByVal value As String)
      _printerDriver = value
    End Set
  End Property

  Private Shared _printerReceiptCut As Boolean = True
  Public Shared Property PrinterReceiptCut() As Boolean
    Get
      Return _printerReceiptCut
    End Get
    Set(ByVal value As Boolean)
      _printerReceiptCut = value
    End Set
  End Property

  Private Shared _printerReceiptBoldTotal As Boolean = True
  Public Shared Property PrinterReceiptBoldTotal() As Boolean
    Get
      Return _printerReceiptBoldTotal
    End Get
    Set(ByVal value As Boolean)
      _printerReceiptBoldTotal = value
    End Set
  End Property

  Private Shared _printerReceiptBarcode As Boolean = True
  Public Shared Property PrinterReceiptBarcode() As Boolean
    Get
      Return _printerReceiptBarcode
    End Get
    Set(ByVal value As Boolean)
      _printerReceiptBarcode = value
    End Set
  End Property

  ''' <summary>
  ''' Defaults to False while PrinterReceiptBarcode defaults to True.
  ''' </summary>
  Private Shared _printerReceiptBarcodeShowText As Boolean
  Public Shared Property PrinterReceiptBarcodeShowText() As Boolean
    Get
      Return _printerReceiptBarcodeShowText
    End Get
    Set(ByVal value As Boolean)
      _printerReceiptBarcodeShowText = value
    End Set
  End Property
  Private Shared _printerDrawerOpen As Boolean = True
  Public Shared Property PrinterDrawerOpen() As Boolean
    Get
      Return _printerDrawerOpen
    End Get
    Set(ByVal value As Boolean)
      _printerDrawerOpen = value
    End Set
  End Property

  ''' <summary>
  ''' Stored as opaque text; nothing in this class interprets it.
  ''' </summary>
  Private Shared _printerDrawerPulse As String = "B_100ms"
  Public Shared Property PrinterDrawerPulse() As String
    Get
      Return _printerDrawerPulse
    End Get
    Set(ByVal value As String)
      _printerDrawerPulse = value
    End Set
  End Property
#End Region
#Region "Pole Display"
  ''' <summary>
  ''' Starts as the literal text "None", in the same way as PrinterDeviceName.
  ''' </summary>
  Private Shared _polePortName As String = "None"
  Public Shared Property PolePortName() As String
    Get
      Return _polePortName
    End Get
    Set(ByVal value As String)
      _polePortName = value
    End Set
  End Property
  ''' <summary>
  ''' Serial defaults are 9600 baud, 8 data bits, parity "None" and stop bits "One". Parity and stop
  ''' bits are stored as text, so whatever opens the port has to convert them.
  ''' </summary>
  Private Shared _poleBaudRate As Integer = 9600
  Public Shared Property PoleBaudRate() As Integer
    Get
      Return _poleBaudRate
    End Get
    Set(ByVal value As Integer)
      _poleBaudRate = value
    End Set
  End Property
  Private Shared _poleParity As String = "None"
  Public Shared Property PoleParity() As String
    Get
      Return _poleParity
    End Get
    Set(ByVal value As String)
      _poleParity = value
    End Set
  End Property
  Private Shared _poleDataBits As Integer = 8
  Public Shared Property PoleDataBits() As Integer
    Get
      Return _poleDataBits
    End Get
    Set(ByVal value As Integer)
      _poleDataBits = value
    End Set
  End Property
  Private Shared _poleStopBits As String = "One"
  Public Shared Property PoleStopBits() As String
    Get
      Return _poleStopBits
    End Get
    Set(ByVal value As String)
      _poleStopBits = value
    End Set
  End Property
  Private Shared _poleCommandSet As String = "EPSON"
  Public Shared Property PoleCommandSet() As String
    Get
      Return _poleCommandSet
    End Get
    Set(ByVal value As String)
      _poleCommandSet = value
    End Set
  End Property
  ''' <summary>
  ''' The default second ready line, "Next in line please.", is exactly 20 characters and so fits
  ''' this width; nothing here truncates longer messages.
  ''' </summary>
  Private Shared _poleMaxLineCharacters As Integer = 20
  Public Shared Property PoleMaxLineCharacters() As Integer
    Get
      Return _poleMaxLineCharacters
    End Get
    Set(ByVal value As Integer)
      _poleMaxLineCharacters = value
    End Set
  End Property
  Private Shared _poleReadyMessageLine1 As String = "Ready,"
  Public Shared Property PoleReadyMessageLine1() As String
    Get
      Return _poleReadyMessageLine1
    End Get
    Set(ByVal value As String)
      _poleReadyMessageLine1 = value
    End Set
  End Property
  Private Shared _poleReadyMessageLine2 As String = "Next in line please."
  Public Shared Property PoleReadyMessageLine2() As String
    Get
      Return _poleReadyMessageLine2
    End Get
    Set(ByVal value As String)
      _poleReadyMessageLine2 = value
    End Set
  End Property
#End Region
#Region "Scanner"
  ''' <summary>
  ''' Off by default. The other scanner settings are plain values (prefix "2", PLU length 6, price
  ''' start 7, price length 5) that nothing in this class checks or applies.
  ''' </summary>
  Private Shared _scannerRwbIsActive As Boolean = False
  Public Shared Property ScannerRWBIsActive() As Boolean
    Get
      Return _scannerRwbIsActive
    End Get
    Set(ByVal value As Boolean)
      _scannerRwbIsActive = value
    End Set
  End Property
  Private Shared _scannerRwbPrefix As String = "2"
  Public Shared Property ScannerRWBPrefix() As String
    Get
      Return _scannerRwbPrefix
    End Get
    Set(ByVal value As String)
      _scannerRwbPrefix = value
    End Set
  End Property
  Private Shared _scannerRwbPLULength As Integer = 6
  Public Shared Property ScannerRWBPLULength() As Integer
    Get
      Return _scannerRwbPLULength
    End Get
    Set(ByVal value As Integer)
      _scannerRwbPLULength = value
    End Set
  End Property
  Private Shared _scannerRwbPriceStart As Integer = 7
  Public Shared Property ScannerRWBPriceStart() As Integer
    Get
      Return _scannerRwbPriceStart
    End Get
    Set(ByVal value As Integer)
      _scannerRwbPriceStart = value
    End Set
  End Property
  Private Shared _scannerRwbPriceLength As Integer = 5
  Public Shared Property ScannerRWBPriceLength() As Integer
    Get
      Return _scannerRwbPriceLength
    End Get
    Set(ByVal value As Integer)
      _scannerRwbPriceLength = value
    End Set
  End Property
#End Region
#Region "Report Format Settings"
  ''' <summary>
  ''' Receipt_Printer is 0 and Report_Printer is 1; the setting below starts at Report_Printer.
  ''' </summary>
  Public Enum PrintTo
    Receipt_Printer
    Report_Printer
  End Enum

  ''' <summary>
  ''' NoPrint is 0, Print 1, Summary 2 and Details 3. The defaults below are Summary for sales,
  ''' NoPrint for voids and Print for Xout and Zout.
  ''' </summary>
  Public Enum PrintOptions
    NoPrint
    Print
    Summary
    Details
  End Enum
  ''' <summary>
  ''' When unset, the getter returns the name of the system default printer from a new
  ''' PrinterSettings, or "None" if that throws. The result is not stored, so every read repeats the
  ''' lookup and reflects a later change of default printer.
  ''' </summary>
  Private Shared _reportPrinterDeviceName As String
  Public Shared Property ReportPrinterDeviceName() As String
    Get
      ' VB's = comparison treats Nothing and an empty String as equal, so an assigned "" also
      ' falls back to the default printer.
      If _reportPrinterDeviceName = Nothing Then
        Dim ps As System.Drawing.Printing.PrinterSettings
        Try
          ps = New System.Drawing.Printing.PrinterSettings
          Return ps.PrinterName
        Catch ex As Exception
          Return "None"
        Finally
          ' Runs after either Return; clearing the local does not affect the value already
          ' returned.
          ps = Nothing
        End Try
      End If
      Return _reportPrinterDeviceName
    End Get
    Set(ByVal value As String)
      _reportPrinterDeviceName = value
    End Set
  End Property
  Private Shared _reportPrintTo As PrintTo = PrintTo.Report_Printer
  Public Shared Property ReportPrintTo() As PrintTo
    Get
      Return _reportPrintTo
    End Get
    Set(ByVal value As PrintTo)
      _reportPrintTo = value
    End Set
  End Property
  Private Shared _reportPrintSalesReport As PrintOptions = PrintOptions.Summary
  Public Shared Property ReportPrintSalesReport() As PrintOptions
    Get
      Return _reportPrintSalesReport
    End Get
    Set(ByVal value As PrintOptions)
      _reportPrintSalesReport = value
    End Set
  End Property
  Private Shared _reportPrintVoidReport As PrintOptions = PrintOptions.NoPrint
  Public Shared Property ReportPrintVoidReport() As PrintOptions
    Get
      Return _reportPrintVoidReport
    End Get
    Set(ByVal value As PrintOptions)
      _reportPrintVoidReport = value
    End Set
  End Property
  Private Shared _reportPrintXoutReport As PrintOptions = PrintOptions.Print
  Public Shared Property ReportPrintXoutReport() As PrintOptions
    Get
      Return _reportPrintXoutReport
    End Get
    Set(ByVal value As PrintOptions)
      _reportPrintXoutReport = value
    End Set
  End Property
  Private Shared _reportPrintZoutReport As PrintOptions = PrintOptions.Print
  Public Shared Property ReportPrintZoutReport() As PrintOptions
    Get
      Return _reportPrintZoutReport
    End Get
    Set(ByVal value As PrintOptions)
      _reportPrintZoutReport = value
    End Set
  End Property
#End Region
  ''' <summary>
  ''' Counts enabled payment types other than cash and credit by reflecting over the public
  ''' properties of Options. Each property whose name starts with "Accept" (case-sensitive), except
  ''' AcceptCash and AcceptCredit, has its value converted to text and back to Boolean, and each
  ''' True adds one. A new Accept-prefixed property is therefore counted automatically.
  ''' </summary>
  Public Shared Function AcceptedExtPaymentCount() As Integer
    Dim extPayments As Integer = 0
    For Each p As System.Reflection.PropertyInfo In GetType(Options).GetProperties
      If p.Name.StartsWith("Accept") Then
        ' The GetType(Options) target is ignored for Shared properties, and AndAlso
        ' short-circuits, so a value is read only for names that pass both exclusions.
        If p.Name <> "AcceptCash" AndAlso p.Name <> "AcceptCredit" AndAlso CBool(p.GetValue(GetType(Options), Nothing).ToString) Then
          extPayments += 1
        End If
      End If
    Next
    Return extPayments
  End Function
End Class
