' Holds the options form's event logic for devices, card processing, marketing, scanner, database
' and terminal settings. Test buttons build throwaway printer and pole display objects from the
' current, unsaved control values. Selection-changed handlers show, hide, enable or relabel the
' controls that depend on them. The random weight barcode handlers check the prefix, PLU and price
' choices with ValidateScannerSettings before decoding a fixed sample barcode into a preview
' label. Backup, restore and file-picker handlers pass dialog-chosen paths to OptionsLogic or into
' text boxes, and no handler here saves the settings themselves.
Imports System.IO

Imports POS.GlobalObjects

Imports POS.Users

Imports POS.Transaction


Imports CalteTia.Business
Imports CalteTia.Business.Hardware
Imports CalteTia.Business.DAL
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.SocialMedia
Imports CalteTia.Business.MessageBoxEx

Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

#Region " Payment Devices "
    ''' <summary>
    ''' Prints a fixed sample receipt with whatever barcode, bold total, cut and drawer options are
    ''' ticked right now, so the settings can be tried before they are saved.
    ''' </summary>
    Private Sub btnTestPrinterDrawer_Click(sender As System.Object, e As System.EventArgs) Handles btnTestPrinterDrawer.Click
        Dim printer As ReceiptPrinter
        Dim newReceipt As New Receipt()

        ' generate a sample receipt that has all options on
        newReceipt.Clear(False)
        ' The sample lines are already padded to the column layout, so every line is appended left
        ' aligned rather than relying on alignment options.
        newReceipt.AppendLine("               My Company", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("             (123) 123-1234", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine(" ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("Sale: #23456", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("Terminal: T1", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("8/21/2011 5:37:38 PM", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine(" ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("Item                     Qty        Ext", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("----------------------------------------", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("1234                       1      10.13 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("Sample Item", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine(" ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("        SubTotal                  10.13 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("        Local Tax                  0.71 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("        State Tax                  0.26 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("        Total                     11.10 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine(" ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("        Cash                      20.00 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("        Change                     8.90 ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine(" ", Receipt.HAlignEnum.Left, False)
        newReceipt.AppendLine("! = notes, N = Non-Taxable item", Receipt.HAlignEnum.Left, False)

        ' start in the test printer
        printer = New ReceiptPrinter()
        ' The test prints to the device name being edited, like the other settings read here.
        printer.OPOSDeviceName = txtDeviceName.Text
        ' This is read even when the OPOS driver is chosen and the printer list is hidden, so
        ' cboPrinters must still have a selected item or ToString throws.
        printer.DeviceName = cboPrinters.SelectedItem.ToString

        ' The driver combo holds ComboBoxItem objects whose Value is the enum member name, so
        ' Enum.Parse turns the selection back into a DriverTypeEnum; a Value with no matching
        ' member throws.
        printer.PrinterDriver = CType([Enum].Parse(GetType(ReceiptPrinter.DriverTypeEnum), DirectCast(Me.cboPrinterDriver.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value), ReceiptPrinter.DriverTypeEnum)
        ' Nothing means no barcode is printed; "23456" matches the sample sale number above.
        printer.BarcodeText = If(chkShowBarcode.Checked, "23456", Nothing)
        printer.BarcodeShowText = chkShowBarcodeText.Checked
        printer.BoldTotal = chkBoldTotalLine.Checked
        printer.AllowCutPaper = chkCutReceipt.Checked
        printer.AllowOpenDrawer = chkOpenDrawer.Checked

        ' drawer
        printer.DrawerPulse = CType([Enum].Parse(GetType(ReceiptPrinter.DrawerPulseEnum), DirectCast(cboDrawerPulse.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value), ReceiptPrinter.DrawerPulseEnum)

        ' set the receipt
        printer.ReceiptImage = newReceipt.Receipt
        ' No transaction id, so the test print is not tied to any sale.
        printer.TransactionId = Nothing ' not linked to a transacton

        ' print the receipt
        If Not printer.Print Then
            ' Print returns False instead of throwing, and the reason is read from ErrorMessage.
            MessageBoxEx.Show(printer.ErrorMessage, "Print Error", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    Private Sub chkShowBarcode_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShowBarcode.CheckedChanged
        ' Showing the barcode's text only matters when a barcode is printed.
        chkShowBarcodeText.Enabled = chkShowBarcode.Checked
    End Sub

    Private Sub chkOpenDrawer_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOpenDrawer.CheckedChanged
        ' The pulse setting only applies when the drawer is allowed to open.
        cboDrawerPulse.Enabled = chkOpenDrawer.Checked
    End Sub

    Private Sub cboPrinters_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPrinters.SelectedIndexChanged
        ' "None" is the list entry for no printer, and there is nothing to test against it.
        btnTestPrinterDrawer.Enabled = (cboPrinters.SelectedItem.ToString <> "None")
    End Sub

    Private Sub cboPrinterDriver_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPrinterDriver.SelectedIndexChanged
        ' Matches on the displayed driver text, so these strings must equal the combo entries
        ' exactly.
        Select Case cboPrinterDriver.SelectedItem.ToString
            Case "OPOS Driver"
                ' OPOS devices are addressed by a typed device name, not picked from the installed
                ' printer list.
                cboPrinters.Visible = False
                txtDeviceName.Visible = True
                lblPrinter.Text = "Device Name:"
                grpPrinterOptions.Enabled = True
            ' Windows-driver printers are chosen from the printer list.
            Case "POSX or EPSON Windows Driver"
                txtDeviceName.Visible = False
                cboPrinters.Visible = True
                lblPrinter.Text = "Printer:"
                grpPrinterOptions.Enabled = True
            ' Any other driver keeps the printer list but disables the receipt options group,
            ' since those options are not offered for it.
            Case Else
                txtDeviceName.Visible = False
                cboPrinters.Visible = True
                lblPrinter.Text = "Printer:"
                grpPrinterOptions.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Opens the pole display with the port settings currently on screen and writes one sample line
    ''' pair to it.
    ''' </summary>
    Private Sub btnTestPole_Click(sender As System.Object, e As System.EventArgs) Handles btnTestPole.Click
        Dim pole As PoleDisplay

        ' Baud rate and data bits are typed text and must parse as integers, or Integer.Parse
        ' throws here.
        pole = New PoleDisplay(cboPolePort.SelectedItem.ToString, Integer.Parse(txtPoleBaudRate.Text), _
                                           cboPoleParity.SelectedItem.ToString, Integer.Parse(txtPoleDataBits.Text), cboPoleStopBits.SelectedItem.ToString)
        ' SetCommandSet maps the combo item's Value to a command set, and its result becomes
        ' CommandSet.
        pole.CommandSet = pole.SetCommandSet(CType(cboPoleCommandSet.SelectedItem, GlobalObjects.GuiLogic.ComboBoxItem).Value)
        ' The max line length is set before writing, so the sample text is laid out for the
        ' configured display width.
        pole.MaxLineCharacters = Integer.Parse(txtPoleMaxLineCharacters.Text)
        ' Both sample strings are exactly 20 characters, and the price is padded with 15 leading
        ' spaces so it appears right aligned on its line.
        pole.QuickUpdate("Sample Item Descript", "               14.99")
    End Sub

    Private Sub cboPolePort_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPolePort.SelectedIndexChanged
        ' A port of "None" leaves nothing to send test text to.
        btnTestPole.Enabled = (cboPolePort.SelectedItem.ToString <> "None")
    End Sub
#End Region

    ''' <summary>
    ''' Runs two passes on the chosen processor type: the first relabels the login and URL fields to
    ''' what that processor calls them, the second decides which input groups appear at all.
    ''' </summary>
    Private Sub cboProcessorType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProcessorType.SelectedIndexChanged
        'determine the naming on the Url labels, and if app settings (username, username tokens, etc.. apply)
        Select Case CardProcessor.GetProcessorType(cboProcessorType.SelectedItem.ToString)
            ' Uses username, password and post URL, plus the security key group, and hides the
            ' query URL field.
            Case CardProcessor.ProcessorTypeEnum.Alpha_Card_Services
                lblUsername.Text = "Username:"
                lblPassCode.Text = "Password:"
                txtMerchantPassword.PasswordChar = "*"c
                lblPostUrl.Text = "Post Url:"
                grpMerchantURL.Text = "API URL:"
                lblQueryUrl.Visible = False
                txtMerchantQueryUrl.Visible = False
                grpMerchantSecruityKeys.Visible = True

            ' Uses merchant id and secret key, with both a post URL and a query URL.
            Case CardProcessor.ProcessorTypeEnum.BluePay
                lblUsername.Text = "Merchant Id:"
                lblPassCode.Text = "Secret Key:"
                txtMerchantPassword.PasswordChar = "*"c
                lblPostUrl.Text = "Post Url:"
                grpMerchantURL.Text = "API URL:"
                lblQueryUrl.Visible = True
                txtMerchantQueryUrl.Visible = True
                grpMerchantSecruityKeys.Visible = False

            ' Reuses the same text boxes for account, acceptor and token values; the password mask
            ' is cleared because the second value is shown in plain text.
            Case CardProcessor.ProcessorTypeEnum.Element_Payment_Services
                lblUsername.Text = "Account Id:"
                lblPassCode.Text = "Acceptor Id:"
                txtMerchantPassword.PasswordChar = Nothing
                lblPostUrl.Text = "Account Token:"
                grpMerchantURL.Text = "Extended Security Info:"
                lblQueryUrl.Visible = False
                txtMerchantQueryUrl.Visible = False
                grpMerchantSecruityKeys.Visible = False

            ' Other types keep whatever labels were set by the previous selection and only hide
            ' the security keys group.
            Case Else
                grpMerchantSecruityKeys.Visible = False

        End Select

        'determine if the processor type requires inputs
        Select Case CardProcessor.GetProcessorType(cboProcessorType.SelectedItem.ToString)
            ' No processor needs no URL, login or integration inputs.
            Case CardProcessor.ProcessorTypeEnum.None
                grpMerchantURL.Visible = False
                grpMerchantLogin.Visible = False
                grpMerchanAppIntegration.Visible = False
            ' This type is set up through the application integration group instead of URL and
            ' login fields.
            Case CardProcessor.ProcessorTypeEnum.Assure_Secure_Processing
                grpMerchantURL.Visible = False
                grpMerchantLogin.Visible = False
                grpMerchanAppIntegration.Visible = True
            Case Else
                grpMerchantURL.Visible = True
                grpMerchantLogin.Visible = True
                grpMerchanAppIntegration.Visible = False
        End Select
    End Sub

#Region " Marketing Options "

    ''' <summary>
    ''' Gets the access token and secret from the authorization dialog and fills them in only when
    ''' it closes with OK; cancelling leaves the existing values.
    ''' </summary>
    Private Sub btnMarketingGetAccessCodes_Click(sender As System.Object, e As System.EventArgs) Handles btnMarketingGetAccessCodes.Click
        Dim auth As New twitter_auth
        If auth.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtMarketingAccessToken.Text = auth.AccessToken
            txtMarketingAccessSecret.Text = auth.AccessSecret
        End If
    End Sub

#End Region

#Region " Scanner Options "

    ''' <summary>
    ''' The four random weight barcode settings are only editable while that feature is turned on.
    ''' </summary>
    Private Sub chkScannerRWBIsActive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkScannerRWBIsActive.CheckedChanged
        cboScannerRWBPrefix.Enabled = chkScannerRWBIsActive.Checked
        cboScannerRWBPLULength.Enabled = chkScannerRWBIsActive.Checked
        cboScannerRWBPriceStart.Enabled = chkScannerRWBIsActive.Checked
        cboScannerRWBPriceLength.Enabled = chkScannerRWBIsActive.Checked
    End Sub

    ''' <summary>
    ''' Any of the four settings changing redraws the preview: validation runs first, then a fixed
    ''' sample barcode is decoded with the chosen positions.
    ''' </summary>
    Private Sub cboScannerRWBPriceLength_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboScannerRWBPriceLength.SelectedIndexChanged, _
            cboScannerRWBPriceStart.SelectedIndexChanged, cboScannerRWBPLULength.SelectedIndexChanged, cboScannerRWBPrefix.SelectedIndexChanged
        Try
            ' When validation fails, it has already put the error text into lblScannerResult, so
            ' nothing more is done here.
            If ValidateScannerSettings() Then
                Dim certPLULength As Integer
                Dim certPriceStart As Integer
                Dim certPriceLength As Integer
                Dim certPriceWhole As String
                Dim certBarcode As String
                Dim certPrice As Decimal
                Dim certPLU As String

                certPLULength = Integer.Parse(cboScannerRWBPLULength.SelectedItem.ToString)
                certPriceStart = Integer.Parse(cboScannerRWBPriceStart.SelectedItem.ToString)
                certPriceLength = Integer.Parse(cboScannerRWBPriceLength.SelectedItem.ToString)
                ' The sample is 12 digits for a "2" prefix and 13 digits otherwise, matching the
                ' lengths ValidateScannerSettings allows.
                certBarcode = If(cboScannerRWBPrefix.SelectedItem.ToString = "2", "234567800299", "0234567800299")
                ' Example with prefix "2", price start 7 and length 4: "234567800299".Substring(7,
                ' 4) gives "0029".
                certPriceWhole = certBarcode.Substring(certPriceStart, certPriceLength)
                ' The price digits are an integer in the smallest unit, so they are divided by 10
                ' raised to Options.DecimalPlaces; "0029" with 2 decimal places becomes 0.29.
                certPrice = New Decimal(Integer.Parse(certPriceWhole)) / New Decimal(Math.Pow(10, Options.DecimalPlaces))
                ' The PLU follows the prefix: one character in for the 12-digit "2" form, two in
                ' for the 13-digit form. With PLU length 5 both samples give "34567".
                If certBarcode.Length = 12 AndAlso certBarcode.StartsWith("2") Then
                    certPLU = certBarcode.Substring(1, certPLULength)
                Else
                    certPLU = certBarcode.Substring(2, certPLULength)
                End If

                ' Placeholder {0} is the line break, so the example, the header, PLU and price
                ' each land on their own line.
                lblScannerResult.Text = String.Format("Barcode Example: {4}{0}-- Results --{0}PLU:{1}{0}Price:{2} = {3}", vbNewLine, certPLU, certPriceWhole, certPrice, certBarcode)
                lblScannerResult.ForeColor = SystemColors.ControlText
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns False and writes a red explanation into lblScannerResult when the chosen prefix, PLU
    ''' length, price start and price length cannot fit the barcode; otherwise returns True without
    ''' touching the label.
    ''' </summary>
    Private Function ValidateScannerSettings() As Boolean
        Dim certBarcodeLength As Integer
        Dim certPLULength As Integer
        Dim certPriceStart As Integer
        Dim certPriceLength As Integer

        ' A "2" prefix means a 12-digit barcode; any other prefix means 13 digits.
        certBarcodeLength = If(cboScannerRWBPrefix.SelectedItem.ToString = "2", 12, 13)
        certPLULength = Integer.Parse(cboScannerRWBPLULength.SelectedItem.ToString)
        certPriceStart = Integer.Parse(cboScannerRWBPriceStart.SelectedItem.ToString)
        certPriceLength = Integer.Parse(cboScannerRWBPriceLength.SelectedItem.ToString)
        ' Example: prefix "2" (length 1), PLU 5 and price 4 total 10, which fits in 12; PLU 6 and
        ' price 6 total 13, which fails.
        If cboScannerRWBPrefix.SelectedItem.ToString.Length + certPLULength + certPriceLength > certBarcodeLength Then
            lblScannerResult.Text = String.Format("Incorrect Random Weight Barcode settings.  The Prefix length + PLU Length + Price Length exceeds the length allowed ({0}).", certBarcodeLength)
            lblScannerResult.ForeColor = Color.DarkRed
            Return False
        ElseIf cboScannerRWBPrefix.SelectedItem.ToString.Length + certPLULength > certPriceStart Then
            lblScannerResult.Text = "Incorrect Random Weight Barcode settings.  The Price Start must be greater than or equal to the Prefix length + PLU Length"
            lblScannerResult.ForeColor = Color.DarkRed
            Return False
        ElseIf certPriceStart + certPriceLength > certBarcodeLength Then
            lblScannerResult.Text = String.Format("Incorrect Random Weight Barcode settings.  The Price Start + Price Length exceeds the length allowed ({0}).", certBarcodeLength)
            lblScannerResult.ForeColor = Color.DarkRed
            Return False
        End If

        Return True
    End Function

#End Region

#Region " Database Options "
    ''' <summary>
    ''' Proposes the database name plus a yyyyMMddHHmmss timestamp as the file name, so repeated
    ''' backups get distinct names; AddExtension appends .bak.
    ''' </summary>
    Private Sub btnBackupDb_Click(sender As System.Object, e As System.EventArgs) Handles btnBackupDb.Click
        Dim sdlg As New SaveFileDialog

        sdlg.AddExtension = True
        sdlg.Filter = "Backup Files (*.bak)|*.bak"
        sdlg.FileName = String.Format("{0}_{1}", txtDatabase.Text, Now.ToString("yyyyMMddHHmmss"))
        If sdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The confirmation is shown only when BackupDatabase returns True.
            If GlobalObjects.Data.OptionsLogic.BackupDatabase(sdlg.FileName) Then
                MessageBoxEx.Show(String.Format("Backup of database '{0}' complete.", txtDatabase.Text), _
                                "Database Backup", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation before showing any file dialog, because the restore overwrites the
    ''' current database.
    ''' </summary>
    Private Sub btnRestoreDb_Click(sender As System.Object, e As System.EventArgs) Handles btnRestoreDb.Click
        Dim ofdlg As OpenFileDialog

        If MessageBoxEx.Show("Are you sure you want to restore a previous database?  " & _
            "This action will overwrite your existing database and can not be undone.  It is advised that you make a backup before you restore a previous database.", _
            "Database Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question, Nothing, Nothing, Nothing, Nothing) = Windows.Forms.DialogResult.Yes Then
            ofdlg = New OpenFileDialog()
            ofdlg.Filter = "Backup Files (*.bak)|*.bak"
            If ofdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The completion message is shown only when RestoreDatabase returns True.
                If GlobalObjects.Data.OptionsLogic.RestoreDatabase(ofdlg.FileName) Then
                    MessageBoxEx.Show(String.Format("Restore of database '{0}' complete.", txtDatabase.Text), _
                                    "Database Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, Nothing, Nothing, Nothing)
                End If
            End If
        End If
    End Sub
#End Region

#Region " Terminal Options "
#Region " Terminals POS Background Image "
    ''' <summary>
    ''' The chosen path is copied into the text box only after the file loads as an image.
    ''' </summary>
    Private Sub btnPOSBgImage_Click(sender As System.Object, e As System.EventArgs) Handles btnPOSBgImage.Click
        Dim ofdlg As New OpenFileDialog

        ofdlg.Filter = "Image Files (*.bmp,*.gif,*.jpg,*.jpeg,*.png,*.tif,*.tiff)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.tif;*.tiff|All Files (*.*)|*.* "
        If ofdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If ValidateImageFile(ofdlg.FileName) Then
                Me.txtPOSBgImage.Text = ofdlg.FileName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the file as an image to prove it can be read; a Nothing, empty or blank name counts as
    ''' valid, so an unset background image passes.
    ''' </summary>
    Private Function ValidateImageFile(filename As String) As Boolean
        If filename IsNot Nothing AndAlso filename.Trim.Length > 0 Then
            Dim Image As System.Drawing.Image = Nothing

            Try
                ' Returning here still runs the Finally block, so the loaded image is disposed and
                ' the file is not left locked.
                Image = Drawing.Image.FromFile(filename)
                Return True

            Catch ex1 As System.OutOfMemoryException
                MessageBoxEx.Show("The file selected does not have a valid image format.", _
                    "Incorrect Format", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)

            Catch ex2 As System.IO.FileNotFoundException
                MessageBoxEx.Show("The POS Background Image file does not exist.", _
                    "Incorrect Format", MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, Nothing, Nothing, Nothing)

                ' select the bad parameters
                tabOptions.SelectedTab = tabTerminalDefaults
                txtPOSBgImage.SelectAll()
                txtPOSBgImage.Focus()

            Catch ex3 As Exception
                ' Other errors go to the shared handler, and the method still returns False below.
                ExceptionHandler.HandleDataException(ex3)

            Finally
                If Image IsNot Nothing Then Image.Dispose()

            End Try

            ' Reached only after one of the catches, so any failed load returns False.
            Return False
        End If

        Return True
    End Function


#End Region

#Region "POS Integration Options"

#Region " Getting Merchant VT's file name"
    ' supports getting the merchants VT's file name
    Private Sub txtMerchantVTAppFile_Click(sender As System.Object, e As System.EventArgs) Handles btnMerchantVTAppFile.Click
        ' Wired to the browse button and only fills in the application path; the file itself is
        ' not checked.
        Dim ofdlg As OpenFileDialog

        ofdlg = New OpenFileDialog
        ofdlg.Filter = _
            "Application Files (*.exe)|*.exe"
        If ofdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtMerchantVTAppFile.Text = ofdlg.FileName
        End If
    End Sub

    ''' <summary>
    ''' Only fills in the chosen library path; the file is not loaded or checked here.
    ''' </summary>
    Private Sub btnMerchantVTDllFile_Click(sender As System.Object, e As System.EventArgs) Handles btnMerchantVTDllFile.Click
        Dim ofdlg As OpenFileDialog

        ofdlg = New OpenFileDialog
        ofdlg.Filter = _
            "Application Extension Files (*.dll)|*.dll"
        If ofdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtMerchantVTDllFile.Text = ofdlg.FileName
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
