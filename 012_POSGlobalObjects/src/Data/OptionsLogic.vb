' Loads and saves the terminal's point-of-sale settings in the shared Options object. Business,
' terminal, payment, printer, pole-display, scanner and report settings go to and from SQL Server
' through GenericDbModel stored procedures and text queries, while a small set of machine-local
' settings round-trips through Options.xml beside the executable. PopulateOptions and SaveOptions
' are keyed by Options.TerminalId, which AuthenticateTerminal sets from Options.BusinessId and the
' machine name, so that id must be in place before those calls. DeSerializeOptions fills
' MainSqlServerConnectionString, whose catalog BackupDatabase and RestoreDatabase read.
' Registration is checked by rebuilding a code from the stored business row and comparing it with
' the stored one.
Imports System.Linq
Imports Microsoft.Win32
Imports System.Data
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports CalteTia.Business.Security
Imports CalteTia.Business.DAL
Imports CalteTia.Business.MessageBoxEx

Namespace Data
Public Class OptionsLogic
    ''' <summary>
    ''' Holds only the machine-local settings written to Options.xml; XmlSerializer writes these
    ''' public fields and needs the implicit parameterless constructor, so a new field here is saved
    ''' only if SerializeOptions and DeSerializeOptions also copy it.
    ''' </summary>
    <Serializable()> _
    Public Class SavedOptions
        ''' <summary>
        ''' Read back first at startup by DeSerializeOptions, and later parsed by BackupDatabase and
        ''' RestoreDatabase for the database name.
        ''' </summary>
        Public MainSqlServerConnectionString As String
        Public WindowState As FormWindowState
        Public WindowSize As Size
        Public ShowSplash As Boolean
        Public CheckForUpdates As Boolean
        Public POSBgImage As String
        Public MerchantVTAppFile As String
        Public MerchantVTDllFile As String
    End Class

    ''' <summary>
    ''' Sends every database-held option for the current terminal to Options_UPD in one call and
    ''' returns True only on the expected return value; errors go to the data exception handler and
    ''' yield False.
    ''' </summary>
    Public Shared Function SaveOptions() As Boolean
        Dim result As Boolean

        Try
            'create command
            Dim dbCmd As IDbCommand
            dbCmd = GenericDbModel(Of SqlConnection).[Create_Command]("Options_UPD", CommandType.StoredProcedure, Nothing, 600)

            'add parameters
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "TerminalId", SqlDbType.BigInt, Options.TerminalId)
            ' Only these four text settings swap Nothing for an empty string; the other text
            ' parameters below pass the Options value as it stands, Nothing included.
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "TerminalDescr", SqlDbType.VarChar, If(Options.TerminalDescr Is Nothing, "", Options.TerminalDescr))
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "BusinessName", SqlDbType.VarChar, If(Options.BusinessName Is Nothing, "", Options.BusinessName))
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "TerminalsAllowed", SqlDbType.Int, Options.TerminalsAllowed)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "RegistrationCode", SqlDbType.VarChar, If(Options.RegistrationCode Is Nothing, "", Options.RegistrationCode))
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AcceptCredit", SqlDbType.Bit, Options.AcceptCredit)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AcceptCheck", SqlDbType.Bit, Options.AcceptCheck)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AcceptStoreCredit", SqlDbType.Bit, Options.AcceptStore_Credit)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AcceptEBT", SqlDbType.Bit, Options.AcceptEBT)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AcceptGiftCard", SqlDbType.Bit, Options.AcceptGift_Card)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AcceptTradeIn", SqlDbType.Bit, Options.AcceptTrade_In)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "EnableTranSave", SqlDbType.Bit, Options.EnableTranSave)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReceiptFooterNotes", SqlDbType.VarChar, If(Options.ReceiptFooterNotes Is Nothing, "", Options.ReceiptFooterNotes))
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "AskSellBelowCost", SqlDbType.Bit, Options.AskSellBelowCost)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "Address1", SqlDbType.VarChar, Options.Address1)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "Address2", SqlDbType.VarChar, Options.Address2)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "City", SqlDbType.VarChar, Options.City)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "State", SqlDbType.VarChar, Options.State)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PostalCode", SqlDbType.VarChar, Options.PostalCode)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "Phone1", SqlDbType.VarChar, Options.Phone1)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "Phone2", SqlDbType.VarChar, Options.Phone2)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "Email", SqlDbType.VarChar, Options.Email)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ShowToolbarImageAndText", SqlDbType.Bit, Options.ShowToolbarImageAndText)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "DrawerStartingAmount", SqlDbType.[Decimal], Options.DrawerStartingAmount)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PromptStartingAmount", SqlDbType.Bit, Options.PromptStartingAmount)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "DefaultSalesTaxId", SqlDbType.BigInt, Options.DefaultSalesTaxId)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "DecimalPlaces", SqlDbType.Int, Options.DecimalPlaces)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "QuantityDecimalPlaces", SqlDbType.Int, Options.QuantityDecimalPlaces)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MarketingAccessToken", SqlDbType.VarChar, Options.MarketingAccessToken)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MarketingAccessSecret", SqlDbType.VarChar, Options.MarketingAccessSecret)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantProcessorType", SqlDbType.VarChar, Options.MerchantProcessorType)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantUsername", SqlDbType.VarChar, Options.MerchantUsername)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantPassword", SqlDbType.VarChar, Options.MerchantPassword)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantPostUrl", SqlDbType.VarChar, Options.MerchantPostUrl)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantQueryUrl", SqlDbType.VarChar, Options.MerchantQueryUrl)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantKeyId", SqlDbType.VarChar, Options.MerchantKeyId)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "MerchantKeyText", SqlDbType.VarChar, Options.MerchantKeyText)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDeviceName", SqlDbType.VarChar, Options.PrinterDeviceName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterOPOSDeviceName", SqlDbType.VarChar, Options.PrinterOPOSDeviceName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDriver", SqlDbType.VarChar, Options.PrinterDriver)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptCut", SqlDbType.Bit, Options.PrinterReceiptCut)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptBoldTotal", SqlDbType.Bit, Options.PrinterReceiptBoldTotal)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptBarcode", SqlDbType.Bit, Options.PrinterReceiptBarcode)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptBarcodeShowText", SqlDbType.Bit, Options.PrinterReceiptBarcodeShowText)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDrawerOpen", SqlDbType.Bit, Options.PrinterDrawerOpen)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDrawerPulse", SqlDbType.VarChar, Options.PrinterDrawerPulse)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PolePortName", SqlDbType.VarChar, Options.PolePortName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleBaudRate", SqlDbType.Int, Options.PoleBaudRate)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleParity", SqlDbType.VarChar, Options.PoleParity)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleDataBits", SqlDbType.Int, Options.PoleDataBits)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleStopBits", SqlDbType.VarChar, Options.PoleStopBits)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleCommandSet", SqlDbType.VarChar, Options.PoleCommandSet)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleMaxLineCharacters", SqlDbType.Int, Options.PoleMaxLineCharacters)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleReadyMessageLine1", SqlDbType.VarChar, Options.PoleReadyMessageLine1)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleReadyMessageLine2", SqlDbType.VarChar, Options.PoleReadyMessageLine2)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ScannerRWBIsActive", SqlDbType.Bit, Options.ScannerRWBIsActive)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ScannerRWBPrefix", SqlDbType.VarChar, Options.ScannerRWBPrefix)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ScannerRWBPLULength", SqlDbType.Int, Options.ScannerRWBPLULength)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ScannerRWBPriceStart", SqlDbType.Int, Options.ScannerRWBPriceStart)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ScannerRWBPriceLength", SqlDbType.Int, Options.ScannerRWBPriceLength)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReportPrinterDeviceName", SqlDbType.VarChar, Options.ReportPrinterDeviceName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReportPrintTo", SqlDbType.Int, Options.ReportPrintTo)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReportPrintSalesReport", SqlDbType.Int, Options.ReportPrintSalesReport)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReportPrintVoidReport", SqlDbType.Int, Options.ReportPrintVoidReport)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReportPrintXoutReport", SqlDbType.Int, Options.ReportPrintXoutReport)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ReportPrintZoutReport", SqlDbType.Int, Options.ReportPrintZoutReport)
            ' The editing user comes from Options.UserId, so the caller's login state decides who
            ' is recorded on the update.
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "EditUserId", SqlDbType.BigInt, Options.UserId)

            'execute
            Dim intReturn As Integer
            ' Success requires a return value of exactly 2; 0, 1 or any other count all report
            ' False, so a change in what the procedure returns would make every save look failed.
            intReturn = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnId](dbCmd, True)
            If intReturn <> 2 Then
                'error, no rows updated
                result = False
            Else
                result = True
            End If
        Catch ex As Exception
            ' The handler reports the error and the method returns False instead of rethrowing.
            ExceptionHandler.HandleDataException(ex)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Reads the single Options_SEL row for Options.TerminalId and copies its columns into Options.
    ''' An empty or missing result leaves Options unchanged. Any exception partway, such as a bad
    ''' value for Integer.Parse or Boolean.Parse, stops the copy at that column, keeps the values
    ''' already assigned, and goes to the data exception handler.
    ''' </summary>
    Public Shared Sub PopulateOptions(Optional skipRegistrationProperties As Boolean = False)
        Try
            Dim dt As DataTable
            dt = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnDataTable]("Options_SEL", "TerminalId", SqlDbType.BigInt, Options.TerminalId.ToString(), True, Nothing, 600, CommandType.StoredProcedure)

            ' Only the first row is used; any further rows are ignored.
            If (dt IsNot Nothing) AndAlso (dt.Rows.Count > 0) Then
                Dim row As DataRow
                row = dt.Rows(0)
                ' A null column handled this way resets the option to 0 or Nothing, unlike the
                ' printer and pole columns further down, which keep their current value when null.
                Options.BusinessId = If(row("BusinessId") Is DBNull.Value, 0, Integer.Parse(row("BusinessId").ToString()))
                Options.TerminalDescr = If(row("TerminalDescr") Is DBNull.Value, Nothing, row("TerminalDescr").ToString())

                ' Registration fields are left alone when the caller asks to skip them or the
                ' product is in Eval mode, so a database row cannot overwrite them in that state.
                If Not skipRegistrationProperties AndAlso Options.Registered <> Options.RegisteredTypeEnum.Eval Then
                    Options.TerminalsAllowed = If(row("TerminalsAllowed") Is DBNull.Value, 0, Integer.Parse(row("TerminalsAllowed").ToString()))
                    Options.RegistrationCode = If(row("RegistrationCode") Is DBNull.Value, Nothing, row("RegistrationCode").ToString())
                    Options.BusinessName = If(row("BusinessName") Is DBNull.Value, Nothing, row("BusinessName").ToString())
                    Options.Address1 = If(row("Address1") Is DBNull.Value, Nothing, row("Address1").ToString())
                    Options.Address2 = If(row("Address2") Is DBNull.Value, Nothing, row("Address2").ToString())
                End If

                ' Each VerifyColumnExists check tests one column and then reads its whole group,
                ' so for example AcceptCheck, AcceptStoreCredit and AcceptEBT must exist whenever
                ' AcceptCredit does, or the read throws.
                If Options.VerifyColumnExists(dt, "AcceptCredit") Then
                    Options.AcceptCredit = If(row("AcceptCredit") Is DBNull.Value, Options.AcceptCredit, Boolean.Parse(row("AcceptCredit").ToString()))
                    Options.AcceptCheck = If(row("AcceptCheck") Is DBNull.Value, Options.AcceptCheck, Boolean.Parse(row("AcceptCheck").ToString()))
                    Options.AcceptStore_Credit = If(row("AcceptStoreCredit") Is DBNull.Value, Options.AcceptStore_Credit, Boolean.Parse(row("AcceptStoreCredit").ToString()))
                    Options.AcceptEBT = If(row("AcceptEBT") Is DBNull.Value, Options.AcceptEBT, Boolean.Parse(row("AcceptEBT").ToString()))
                End If
                If Options.VerifyColumnExists(dt, "AcceptTradeIn") Then
                    Options.AcceptGift_Card = If(row("AcceptGiftCard") Is DBNull.Value, Options.AcceptGift_Card, Boolean.Parse(row("AcceptGiftCard").ToString()))
                    Options.AcceptTrade_In = If(row("AcceptTradeIn") Is DBNull.Value, Options.AcceptTrade_In, Boolean.Parse(row("AcceptTradeIn").ToString()))
                End If
                If Options.VerifyColumnExists(dt, "EnableTranSave") Then
                    ' TryParse writes False on failure, so a null column (whose ToString is empty)
                    ' or unparsable text sets EnableTranSave to False rather than keeping the
                    ' earlier value.
                    Boolean.TryParse(row("EnableTranSave").ToString(), Options.EnableTranSave)
                End If
                If Options.VerifyColumnExists(dt, "ReceiptFooterNotes") Then
                    Options.ReceiptFooterNotes = If(row("ReceiptFooterNotes") Is DBNull.Value, Nothing, row("ReceiptFooterNotes").ToString())
                End If
                If Options.VerifyColumnExists(dt, "AskSellBelowCost") Then
                    Options.AskSellBelowCost = If(row("AskSellBelowCost") Is DBNull.Value, Options.AskSellBelowCost, Boolean.Parse(row("AskSellBelowCost").ToString()))
                End If
                Options.City = If(row("City") Is DBNull.Value, Nothing, row("City").ToString())
                Options.State = If(row("State") Is DBNull.Value, Nothing, row("State").ToString())
                Options.PostalCode = If(row("PostalCode") Is DBNull.Value, Nothing, row("PostalCode").ToString())
                Options.Phone1 = If(row("Phone1") Is DBNull.Value, Nothing, row("Phone1").ToString())

                Options.Phone2 = If(row("Phone2") Is DBNull.Value, Nothing, row("Phone2").ToString())
                Options.Email = If(row("Email") Is DBNull.Value, Nothing, row("Email").ToString())
                ' AndAlso short-circuits, so a null column gives False without calling
                ' Boolean.Parse.
                Options.ShowToolbarImageAndText = (row("ShowToolbarImageAndText") IsNot DBNull.Value) AndAlso Boolean.Parse(row("ShowToolbarImageAndText").ToString())
                Options.DrawerStartingAmount = If(row("DrawerStartingAmount") Is DBNull.Value, 0.0D, [Decimal].Parse(row("DrawerStartingAmount").ToString()))
                Options.PromptStartingAmount = (row("PromptStartingAmount") IsNot DBNull.Value) AndAlso Boolean.Parse(row("PromptStartingAmount").ToString())
                Options.DefaultSalesTaxId = If(row("DefaultSalesTaxId") Is DBNull.Value, 0, Integer.Parse(row("DefaultSalesTaxId").ToString()))
                ' DecimalPlaces falls back to 2 on null while QuantityDecimalPlaces falls back to
                ' 0; for example a null DecimalPlaces with a null QuantityDecimalPlaces gives
                ' prices with two places and whole-number quantities.
                Options.DecimalPlaces = If(row("DecimalPlaces") Is DBNull.Value, 2, Integer.Parse(row("DecimalPlaces").ToString()))
                Options.QuantityDecimalPlaces = If(row("QuantityDecimalPlaces") Is DBNull.Value, 0, Integer.Parse(row("QuantityDecimalPlaces").ToString()))
                If Options.VerifyColumnExists(dt, "MarketingAccessToken") Then
                    Options.MarketingAccessToken = If(row("MarketingAccessToken") Is DBNull.Value, Nothing, row("MarketingAccessToken").ToString())
                    Options.MarketingAccessSecret = If(row("MarketingAccessSecret") Is DBNull.Value, Nothing, row("MarketingAccessSecret").ToString())
                End If
                ' Unlike the other merchant columns, a null processor type keeps the current
                ' value, while a null username, password or URL clears the option to Nothing.
                Options.MerchantProcessorType = If(row("MerchantProcessorType") Is DBNull.Value, Options.MerchantProcessorType, row("MerchantProcessorType").ToString())
                Options.MerchantUsername = If(row("MerchantUsername") Is DBNull.Value, Nothing, row("MerchantUsername").ToString())
                Options.MerchantPassword = If(row("MerchantPassword") Is DBNull.Value, Nothing, row("MerchantPassword").ToString())
                Options.MerchantPostUrl = If(row("MerchantPostUrl") Is DBNull.Value, Nothing, row("MerchantPostUrl").ToString())
                Options.MerchantQueryUrl = If(row("MerchantQueryUrl") Is DBNull.Value, Nothing, row("MerchantQueryUrl").ToString())
                If Options.VerifyColumnExists(dt, "MerchantKeyId") Then
                    Options.MerchantKeyId = If(row("MerchantKeyId") Is DBNull.Value, Nothing, row("MerchantKeyId").ToString())
                    Options.MerchantKeyText = If(row("MerchantKeyText") Is DBNull.Value, Nothing, row("MerchantKeyText").ToString())
                End If

                Options.PrinterOPOSDeviceName = If(row("PrinterOPOSDeviceName") Is DBNull.Value, Options.PrinterOPOSDeviceName, row("PrinterOPOSDeviceName").ToString())
                Options.PrinterDeviceName = If(row("PrinterDeviceName") Is DBNull.Value, Options.PrinterDeviceName, row("PrinterDeviceName").ToString())
                Options.PrinterDriver = If(row("PrinterDriver") Is DBNull.Value, Options.PrinterDriver, row("PrinterDriver").ToString())
                Options.PrinterReceiptCut = If(row("PrinterReceiptCut") Is DBNull.Value, Options.PrinterReceiptCut, Boolean.Parse(row("PrinterReceiptCut").ToString()))
                Options.PrinterReceiptBoldTotal = If(row("PrinterReceiptBoldTotal") Is DBNull.Value, Options.PrinterReceiptBoldTotal, Boolean.Parse(row("PrinterReceiptBoldTotal").ToString()))
                Options.PrinterReceiptBarcode = If(row("PrinterReceiptBarcode") Is DBNull.Value, Options.PrinterReceiptBarcode, Boolean.Parse(row("PrinterReceiptBarcode").ToString()))
                Options.PrinterReceiptBarcodeShowText = If(row("PrinterReceiptBarcodeShowText") Is DBNull.Value, Options.PrinterReceiptBarcodeShowText, Boolean.Parse(row("PrinterReceiptBarcodeShowText").ToString()))
                Options.PrinterDrawerOpen = If(row("PrinterDrawerOpen") Is DBNull.Value, Options.PrinterDrawerOpen, Boolean.Parse(row("PrinterDrawerOpen").ToString()))
                Options.PrinterDrawerPulse = If(row("PrinterDrawerPulse") Is DBNull.Value, Options.PrinterDrawerPulse, row("PrinterDrawerPulse").ToString())

                Options.PolePortName = If(row("PolePortName") Is DBNull.Value, Options.PolePortName, row("PolePortName").ToString())
                Options.PoleBaudRate = If(row("PoleBaudRate") Is DBNull.Value, Options.PoleBaudRate, Integer.Parse(row("PoleBaudRate").ToString()))
                Options.PoleParity = If(row("PoleParity") Is DBNull.Value, Options.PoleParity, row("PoleParity").ToString())
                Options.PoleDataBits = If(row("PoleDataBits") Is DBNull.Value, Options.PoleDataBits, Integer.Parse(row("PoleDataBits").ToString()))
                Options.PoleStopBits = If(row("PoleStopBits") Is DBNull.Value, Options.PoleStopBits, row("PoleStopBits").ToString())
                Options.PoleCommandSet = If(row("PoleCommandSet") Is DBNull.Value, Options.PoleCommandSet, row("PoleCommandSet").ToString())
                Options.PoleMaxLineCharacters = If(row("PoleMaxLineCharacters") Is DBNull.Value, Options.PoleMaxLineCharacters, Integer.Parse(row("PoleMaxLineCharacters").ToString()))
                Options.PoleReadyMessageLine1 = If(row("PoleReadyMessageLine1") Is DBNull.Value, Options.PoleReadyMessageLine1, row("PoleReadyMessageLine1").ToString())
                Options.PoleReadyMessageLine2 = If(row("PoleReadyMessageLine2") Is DBNull.Value, Options.PoleReadyMessageLine2, row("PoleReadyMessageLine2").ToString())

                If Options.VerifyColumnExists(dt, "ScannerRWBIsActive") Then
                    Options.ScannerRWBIsActive = If(row("ScannerRWBIsActive") Is DBNull.Value, Options.ScannerRWBIsActive, Boolean.Parse(row("ScannerRWBIsActive").ToString()))
                    Options.ScannerRWBPrefix = If(row("ScannerRWBPrefix") Is DBNull.Value, Options.ScannerRWBPrefix, row("ScannerRWBPrefix").ToString())
                    Options.ScannerRWBPLULength = If(row("ScannerRWBPLULength") Is DBNull.Value, Options.ScannerRWBPLULength, Integer.Parse(row("ScannerRWBPLULength").ToString()))
                    Options.ScannerRWBPriceStart = If(row("ScannerRWBPriceStart") Is DBNull.Value, Options.ScannerRWBPriceStart, Integer.Parse(row("ScannerRWBPriceStart").ToString()))
                    Options.ScannerRWBPriceLength = If(row("ScannerRWBPriceLength") Is DBNull.Value, Options.ScannerRWBPriceLength, Integer.Parse(row("ScannerRWBPriceLength").ToString()))
                End If

                Options.ReportPrinterDeviceName = If(row("ReportPrinterDeviceName") Is DBNull.Value, Options.ReportPrinterDeviceName, row("ReportPrinterDeviceName").ToString())
                If Options.VerifyColumnExists(dt, "ReportPrintTo") Then
                    ' These columns are copied with ToString and assigned straight to the report
                    ' options, so the assignment relies on VB converting the text to the option's
                    ' type; text that does not convert throws and ends the load here.
                    Options.ReportPrintTo = If(row("ReportPrintTo") Is DBNull.Value, Options.ReportPrintTo, row("ReportPrintTo").ToString())
                    Options.ReportPrintSalesReport = If(row("ReportPrintSalesReport") Is DBNull.Value, Options.ReportPrintSalesReport, row("ReportPrintSalesReport").ToString())
                    Options.ReportPrintVoidReport = If(row("ReportPrintVoidReport") Is DBNull.Value, Options.ReportPrintVoidReport, row("ReportPrintVoidReport").ToString())
                    Options.ReportPrintXoutReport = If(row("ReportPrintXoutReport") Is DBNull.Value, Options.ReportPrintXoutReport, row("ReportPrintXoutReport").ToString())
                    Options.ReportPrintZoutReport = If(row("ReportPrintZoutReport") Is DBNull.Value, Options.ReportPrintZoutReport, row("ReportPrintZoutReport").ToString())
                End If

                ' A null IsDrawerOpen or IsSessionOpen becomes an empty string, which CBool cannot
                ' convert, so the exception handler runs after every other option has been set.
                Options.DrawerOpen = CBool(row("IsDrawerOpen").ToString())
                Options.SessionOpen = CBool(row("IsSessionOpen").ToString())
            End If
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Type_SEL rows for the given owner description, or Nothing after the handler has
    ''' reported an error; callers must test for Nothing before binding.
    ''' </summary>
    Public Shared Function SelectTypesByOwner(ByVal OwnerTypeDescr As String) As DataTable
        Dim dt As DataTable

        Try
            'create command
            Dim dbCmd As IDbCommand
            dbCmd = GenericDbModel(Of SqlConnection).[Create_Command]("Type_SEL", CommandType.StoredProcedure, Nothing, 600)
            'add parameters
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "OwnerTypeDescr", SqlDbType.VarChar, OwnerTypeDescr)
            'execute
            dt = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnDataTable](dbCmd, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            dt = Nothing
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Backs up the catalog named in the main connection string to filename by writing to a
    ''' temporary folder first and moving the result over the target. Returns True on success, or
    ''' False after the handler has reported the error. The temporary folder is removed afterwards
    ''' in every case.
    ''' </summary>
    Public Shared Function BackupDatabase(ByVal filename As String) As Boolean
        Try
            Try
                Dim conn As New SqlConnectionStringBuilder(Options.MainSqlServerConnectionString)

                ''Backup DB
                If Not Directory.Exists("C:\CalteTia_Temp") Then
                    Directory.CreateDirectory("C:\CalteTia_Temp")
                End If

                ' Only the text after the last backslash is kept; for example "D:\Backups\pos.bak"
                ' becomes "C:\CalteTia_Temp\pos.bak". A name with no backslash is used whole.
                Dim tempFilename As String = String.Format("C:\CalteTia_Temp\{0}", filename.Split("\"c).Last())
                If File.Exists(tempFilename) Then
                    File.Delete(tempFilename)
                End If
                ' Any leftover file of the same name was deleted just above, so the backup starts
                ' from an empty target.
                SqlServer.Backup(conn.InitialCatalog, tempFilename, Nothing)

                ' File.Move fails if the destination exists, so an earlier backup at the chosen
                ' path is deleted first; that old file is gone even if the move then fails.
                If File.Exists(filename) Then
                    File.Delete(filename)
                End If
                File.Move(tempFilename, filename)

                Return True
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        Finally
            ' Runs after either Return above, so the temporary folder and anything left in it are
            ' removed whether the backup succeeded or failed.
            If Directory.Exists("C:\CalteTia_Temp") Then
                ' Under Mono with MONO_IOMAP this name is found but can't be deleted (the mapping differs),
                ' which must not end the options dialog after the message above.
                Try : Directory.Delete("C:\CalteTia_Temp", True) : Catch ex As IOException : End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Restores the catalog named in the main connection string from filename, working on a copy in
    ''' the temporary folder. Returns True, or False after the handler has reported the error. The
    ''' folder is removed in the Finally block either way.
    ''' </summary>
    Public Shared Function RestoreDatabase(ByVal filename As String) As Boolean
        Try
            Try
                Dim conn As New SqlConnectionStringBuilder(Options.MainSqlServerConnectionString)

                ''Restore DB
                If Not Directory.Exists("C:\CalteTia_Temp") Then
                    Directory.CreateDirectory("C:\CalteTia_Temp")
                End If

                ' The same last-segment rule as BackupDatabase; Copy overwrites any earlier file
                ' of that name, so a stale copy cannot be restored by mistake.
                Dim TempFilename As String = String.Format("C:\CalteTia_Temp\{0}", filename.Split("\"c).Last())
                File.Copy(filename, TempFilename, True)
                Dim dbname As String = conn.InitialCatalog.ToString()
                ' The database name is kept first, then the connection is pointed at master,
                ' because SQL Server cannot restore a database that the restoring connection is
                ' itself using.
                conn.InitialCatalog = "master"
                SqlServer.Restore(dbname, TempFilename, conn.ConnectionString)

                Return True
            Catch ex As Exception
                ExceptionHandler.HandleDataException(ex)
                Return False
            End Try
        Finally
            If Directory.Exists("C:\CalteTia_Temp") Then
                ' Under Mono with MONO_IOMAP this name is found but can't be deleted (the mapping differs),
                ' which must not end the options dialog after the message above.
                Try : Directory.Delete("C:\CalteTia_Temp", True) : Catch ex As IOException : End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Lists the terminals for Options.BusinessId through Terminal_SEL_NameList, or returns Nothing
    ''' after the handler has reported an error.
    ''' </summary>
    Public Shared Function SelectTerminalNameList() As DataTable
        Dim dt As DataTable

        Try
            'create command
            Dim dbCmd As IDbCommand
            dbCmd = GenericDbModel(Of SqlConnection).[Create_Command]("Terminal_SEL_NameList", CommandType.StoredProcedure, Nothing, 600)
            'add parameters
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "BusinessId", SqlDbType.VarChar, Options.BusinessId)
            'execute
            dt = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnDataTable](dbCmd, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            dt = Nothing
        End Try

        Return dt
    End Function

    ''' <summary>
    ''' Registers this machine as a new terminal under Options.BusinessId, seeding it with the
    ''' current device settings, and returns the id the procedure produces, or 0 on error.
    ''' </summary>
    Public Shared Function InsertTerminal() As Integer
        Dim intNewTerminalId As Integer

        Try
            'create command
            Dim dbCmd As IDbCommand
            dbCmd = GenericDbModel(Of SqlConnection).[Create_Command]("Terminal_INS", CommandType.StoredProcedure, Nothing, 600)
            'add parameters
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId)
            ' The machine name serves both as the lookup key that AuthenticateTerminal later
            ' matches and as the first description.
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ComputerName", SqlDbType.VarChar, System.Environment.MachineName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "TerminalDescr", SqlDbType.VarChar, System.Environment.MachineName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "ShowToolbarImageAndText", SqlDbType.Bit, Options.ShowToolbarImageAndText)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "DrawerStartingAmount", SqlDbType.[Decimal], Options.DrawerStartingAmount)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PromptStartingAmount", SqlDbType.Bit, Options.PromptStartingAmount)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterOPOSDeviceName", SqlDbType.VarChar, Options.PrinterOPOSDeviceName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDeviceName", SqlDbType.VarChar, Options.PrinterDeviceName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDriver", SqlDbType.VarChar, Options.PrinterDriver)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptCut", SqlDbType.Bit, Options.PrinterReceiptCut)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptBoldTotal", SqlDbType.Bit, Options.PrinterReceiptBoldTotal)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptBarcode", SqlDbType.Bit, Options.PrinterReceiptBarcode)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterReceiptBarcodeShowText", SqlDbType.Bit, Options.PrinterReceiptBarcodeShowText)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDrawerOpen", SqlDbType.Bit, Options.PrinterDrawerOpen)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PrinterDrawerPulse", SqlDbType.VarChar, Options.PrinterDrawerPulse)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PolePortName", SqlDbType.VarChar, Options.PolePortName)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleBaudRate", SqlDbType.Int, Options.PoleBaudRate)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleParity", SqlDbType.VarChar, Options.PoleParity)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleDataBits", SqlDbType.Int, Options.PoleDataBits)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleStopBits", SqlDbType.VarChar, Options.PoleStopBits)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleCommandSet", SqlDbType.VarChar, Options.PoleCommandSet)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleMaxLineCharacters", SqlDbType.Int, Options.PoleMaxLineCharacters)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleReadyMessageLine1", SqlDbType.VarChar, Options.PoleReadyMessageLine1)
            GenericDbModel(Of SqlConnection).[AddInputParameter](dbCmd, "PoleReadyMessageLine2", SqlDbType.VarChar, Options.PoleReadyMessageLine2)
            'execute
            intNewTerminalId = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnId](dbCmd, True)
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            intNewTerminalId = 0
        End Try

        Return intNewTerminalId
    End Function

    ''' <summary>
    ''' Returns True when Terminal_UPD_Deactivate reports at least one affected row, so a TerminalId
    ''' that matches nothing gives False, as does any error.
    ''' </summary>
    Public Shared Function DeactivateTerminal(ByRef TerminalId As Int32) As Boolean
        Dim result As Boolean

        Try
            Dim intReturn As Integer
            intReturn = GenericDbModel(Of SqlConnection).[Execute_Command_ReturnRowCount]("Terminal_UPD_Deactivate", "TerminalId", SqlDbType.BigInt, TerminalId, True, Nothing, 600, CommandType.StoredProcedure)
            If (intReturn = 0) Then
                'error, no rows updated
                result = False
            Else
                result = True
            End If
        Catch ex As Exception
            ExceptionHandler.HandleDataException(ex)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Rebuilds the expected registration code from the business details and compares it with the
    ''' given code. Trim is called on the three text arguments, so Nothing for any of them throws
    ''' NullReferenceException, which this method does not catch.
    ''' </summary>
    Public Shared Function ValidateRegistrationCode(ByVal BusinessName As String, ByVal Address1 As String, ByVal Address2 As String, _
                                                     ByVal TerminalsAllowed As Integer, ByVal RegistrationCode As String) As Boolean
        Dim ConcatString As String
        ' The parts are joined without separators and end with a hash of the product name; for
        ' example " Acme ", "1 Main", "" and 3 give "Acme1 Main3" followed by that hash.
        ConcatString = String.Format("{0}{1}{2}{3}{4}", BusinessName.Trim(), Address1.Trim(), Address2.Trim(), TerminalsAllowed, Cryptography.getMd5Hash(My.Application.Info.ProductName))
        ' Spaces are removed before the string is reversed, so "Acme1 Main3..." becomes
        ' "...3niaM1emcA". The code is therefore unaffected by spacing inside the name or address.
        ConcatString = StrReverse(ConcatString.Replace(" ", ""))
        ' Upper-casing the hash fixes the letter case that the comparison below depends on.
        ConcatString = Cryptography.getMd5Hash(ConcatString).ToUpper()
        ' Only the first 25 characters of the hash are used, as five groups of five joined by
        ' dashes, such as "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY". The hash string must be at least 25
        ' characters long or Substring throws.
        ConcatString = String.Format("{0}-{1}-{2}-{3}-{4}", ConcatString.Substring(0, 5), ConcatString.Substring(5, 5), _
                   ConcatString.Substring(10, 5), ConcatString.Substring(15, 5), ConcatString.Substring(20, 5))

        ' The given code must match the rebuilt one in full, dashes included.
        If RegistrationCode = ConcatString Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads the active business row for Options.BusinessId, copies its registration fields into
    ''' Options, and validates the stored code against them. A missing row or any exception gives
    ''' False, and exceptions are not passed to the handler.
    ''' </summary>
    Public Shared Function AuthenticateRegistrationCode() As Boolean
        Dim resultDT As DataTable = Nothing
        Try
            Dim dbCmd As IDbCommand
            ' BusinessId is formatted straight into the SQL text, so its string form is what the
            ' query filters on.
            Dim sqlString As String = String.Format("SELECT * FROM dbo.tblBusiness WHERE [Active] = 1 AND BusinessId = {0}", Options.BusinessId)
            dbCmd = GenericDbModel(Of SqlConnection).Create_Command(sqlString, CommandType.Text, Nothing, 600)
            resultDT = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(dbCmd, True)

            If resultDT IsNot Nothing AndAlso resultDT.Rows.Count > 0 Then
                Dim row As DataRow = resultDT.Rows(0)
                Options.BusinessName = If(row("BusinessName") Is DBNull.Value, Nothing, row("BusinessName").ToString())
                Options.Address1 = If(row("Address1") Is DBNull.Value, Nothing, row("Address1").ToString())
                Options.Address2 = If(row("Address2") Is DBNull.Value, Nothing, row("Address2").ToString())
                Options.TerminalsAllowed = If(row("TerminalsAllowed") Is DBNull.Value, 0, Integer.Parse(row("TerminalsAllowed").ToString()))
                Options.RegistrationCode = If(row("RegistrationCode") Is DBNull.Value, Nothing, row("RegistrationCode").ToString())

                ' The raw row values are passed here rather than the Options copies, so a null
                ' column becomes an empty string instead of Nothing and Trim in
                ' ValidateRegistrationCode does not throw.
                Return ValidateRegistrationCode(resultDT.Rows(0)("BusinessName").ToString(), resultDT.Rows(0)("Address1").ToString(), resultDT.Rows(0)("Address2").ToString(), Integer.Parse(resultDT.Rows(0)("TerminalsAllowed").ToString()), resultDT.Rows(0)("RegistrationCode").ToString())
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the active terminal whose ComputerName equals this machine's name within
    ''' Options.BusinessId. On success it stores that TerminalId, which PopulateOptions and
    ''' SaveOptions use next; otherwise it sets TerminalId to 0 and returns False.
    ''' </summary>
    Public Shared Function AuthenticateTerminal() As Boolean
        Dim resultDT As DataTable = Nothing
        Try
            Dim dbCmd As IDbCommand
            Dim sqlString As String = String.Format("SELECT TerminalId FROM dbo.tblTerminal WHERE [Active] = 1 AND BusinessId = {0} AND ComputerName = @ComputerName", Options.BusinessId)
            dbCmd = GenericDbModel(Of SqlConnection).Create_Command(sqlString, CommandType.Text, Nothing, 600)
            GenericDbModel(Of SqlConnection).AddInputParameter(dbCmd, "ComputerName", SqlDbType.VarChar, Environment.MachineName)
            resultDT = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(dbCmd, True)

            If resultDT IsNot Nothing AndAlso resultDT.Rows.Count > 0 Then
                ' If several active rows match, the first one returned is taken.
                Options.TerminalId = Integer.Parse(resultDT.Rows(0)("TerminalId").ToString())
                Return True
            Else
                'No terminal found, zero out TerminalId
                Options.TerminalId = 0
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Counts active terminals for Options.BusinessId, for example to compare with
    ''' TerminalsAllowed.
    ''' </summary>
    Public Shared Function GetTerminalCount() As Integer
        Dim resultDT As DataTable = Nothing
        Try
            Dim dbCmd As IDbCommand
            Dim sqlString As String = String.Format("SELECT COUNT(TerminalId) AS TerminalCount FROM dbo.tblTerminal WHERE [Active] = 1 AND BusinessId = {0}", Options.BusinessId)
            dbCmd = GenericDbModel(Of SqlConnection).Create_Command(sqlString, CommandType.Text, Nothing, 600)
            resultDT = GenericDbModel(Of SqlConnection).Execute_Command_ReturnDataTable(dbCmd, True)

            If resultDT IsNot Nothing AndAlso resultDT.Rows.Count > 0 Then
                Return Integer.Parse(resultDT.Rows(0)("TerminalCount").ToString())
            Else
                'No terminal found
                Return 0
            End If
        Catch ex As Exception
            ' Errors also return 0, so a caller cannot tell a failed query from a business with no
            ' active terminals.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Adds or removes this program's entry in the current user's Run key, the list of programs
    ''' Windows starts at sign-in. The value name is the application title, and the value data is
    ''' the full path to the executable.
    ''' </summary>
    Public Shared Sub RunOnStartup(ByVal runOnStartup As Boolean)
        ' RUN ON STARTUP
        Dim runKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        ' CreateSubKey opens the key if it exists and creates it otherwise, so Nothing here means
        ' it could not be opened for writing; the user is told and nothing changes.
        If runKey Is Nothing Then
            MessageBoxEx.Show("Unable to save setting.", "Registry Key Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)
            Return
        Else
            With runKey
                .OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                If runOnStartup Then
                    ' The path is rebuilt from the install folder and assembly name, so
                    ' WillRunOnStartup must rebuild it the same way for the two to agree.
                    .SetValue(My.Application.Info.Title, String.Format("{0}\{1}.exe", My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName))
                Else
                    ' Passing False makes a missing value a no-op instead of an exception.
                    .DeleteValue(My.Application.Info.Title, False)
                End If
                .Close()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reports whether the Run entry under the application title exists and points exactly at this
    ''' install's executable.
    ''' </summary>
    Public Shared Function WillRunOnStartup() As Boolean
        ' CreateSubKey creates the Run key when absent, so even this read-only check can write to
        ' the registry.
        Dim runKey As RegistryKey = Registry.CurrentUser.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run")
        If runKey Is Nothing Then
            Return False
        End If

        Dim pOnStartup As String
        With runKey
            .OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", False)
            pOnStartup = CType(.GetValue(My.Application.Info.Title, ""), String)
            .Close()
        End With

        ' A missing value reads as an empty string and gives False, and so does an entry left by a
        ' moved install whose path text no longer matches.
        Return (pOnStartup = String.Format("{0}\{1}.exe", My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName))
    End Function

    ''' <summary>
    ''' Writes the eight machine-local settings from Options to Options.xml in the application
    ''' folder. FileMode.Create overwrites any existing file completely.
    ''' </summary>
    Public Shared Sub SerializeOptions()

        Using outputFile As New FileStream(String.Format("{0}\{1}", My.Application.Info.DirectoryPath, "Options.xml"), FileMode.Create)
            Dim xmlSerializer As New XmlSerializer(GetType(SavedOptions))
            Dim savedOptions As New SavedOptions()

            'copy options into saved options:
            savedOptions.MainSqlServerConnectionString = Options.MainSqlServerConnectionString
            savedOptions.WindowState = Options.WindowState
            savedOptions.WindowSize = Options.WindowSize
            savedOptions.ShowSplash = Options.ShowSplash
            savedOptions.POSBgImage = Options.POSBgImage
            savedOptions.CheckForUpdates = Options.CheckForUpdates
            savedOptions.MerchantVTAppFile = Options.MerchantVTAppFile
            savedOptions.MerchantVTDllFile = Options.MerchantVTDllFile

            'and serialize the saved options
            xmlSerializer.Serialize(outputFile, savedOptions)
        End Using
    End Sub

    ''' <summary>
    ''' Loads the machine-local settings from Options.xml into Options. If the file does not exist,
    ''' the current in-memory values are first written out and then read back, so a first run keeps
    ''' its defaults and leaves a file for the next start.
    ''' </summary>
    Public Shared Sub DeSerializeOptions()
        If Not File.Exists(String.Format("{0}\{1}", My.Application.Info.DirectoryPath, "Options.xml")) Then
            SerializeOptions()
        End If
        ' FileShare.ReadWrite lets the file be opened while another handle has it open; a
        ' malformed file makes Deserialize throw, and this method does not catch it.
        Using inputfile As New FileStream(String.Format("{0}\{1}", My.Application.Info.DirectoryPath, "Options.xml"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim xmlSerializer As New XmlSerializer(GetType(SavedOptions))
            Dim savedOptions As SavedOptions = DirectCast(xmlSerializer.Deserialize(inputfile), SavedOptions)

            'copy saved options into options
            If savedOptions IsNot Nothing Then
                ' Each field is copied over unconditionally, so an element missing from the XML
                ' resets that option to the field's default value, such as Nothing or False.
                Options.MainSqlServerConnectionString = savedOptions.MainSqlServerConnectionString
                Options.WindowState = savedOptions.WindowState
                Options.WindowSize = savedOptions.WindowSize
                Options.ShowSplash = savedOptions.ShowSplash
                Options.POSBgImage = savedOptions.POSBgImage
                Options.CheckForUpdates = savedOptions.CheckForUpdates
                Options.MerchantVTAppFile = savedOptions.MerchantVTAppFile
                Options.MerchantVTDllFile = savedOptions.MerchantVTDllFile
            End If

        End Using
    End Sub

End Class
End Namespace
