' Exercises the card dialogs and CardProcessor against two local gateways. One is an Alpha
' direct-post HTTP server that AlphaGatewayFixture starts per test class. The other is a PayLink
' integration DLL steered through a control file written beside it. Both decline by default, so a
' test calls ApproveNext or writes approve=true before each call that must succeed. RunCardInfo
' and RunManual show a dialog modally under Ui.WhileOpen, let the test type into it, pass any
' message box text to a callback and then cancel the dialog. The fixture's request log lets tests
' check the exact fields posted, or that nothing was posted.
Imports System.Net
Imports System.Windows.Forms
Imports CalteTia.Business.CardProcessing
Imports CalteTia.Business.CardProcessing.Forms
Imports CalteTia.Business.CardProcessing.Objects

' 005/006 card processing: CardInfo and CardProcessor against the Alpha direct post stand-in
' (stubs/AlphaCardGateway), PayLink through its stand-in DLL (stubs/PayLink), and ManualCardInfo.
' The gateways decline unless a test approves the next transaction itself.
Public Class CardProcessingTests
    Implements IClassFixture(Of AlphaGatewayFixture)

    ''' <summary>
    ''' The card number behind every successful sale; its last four digits, 1111, are what the
    ''' dialogs and the processor report back.
    ''' </summary>
    Private Const Visa As String = "4111111111111111"
    ''' <summary>
    ''' Fed to the card box one keystroke at a time. The test expects it to yield this number, a
    ''' 12/30 expiry, the last four, the name field and a Visa type.
    ''' </summary>
    Private Const Swipe As String = "%B4111111111111111^DOE/JOHN^30121010000000000000?;4111111111111111=30121010000000000000?"
    ''' <summary>
    ''' The DLL's folder also receives the control file that PayLinkPage writes.
    ''' </summary>
    Private Shared ReadOnly PayLinkDll As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PayLink.dll")

    <Fact>
    Public Sub CardInfo_SaleIsDeclinedAndTheDialogStaysOpenWithTheMessage()
        Dim shown As String = Nothing
        ' The decline appears as a message box. RunCardInfo records its text and then cancels the
        ' dialog, so Cancel here means the card was not treated as charged.
        Dim result As DialogResult = RunCardInfo(Sub(f) Fill(f, Visa, "1230", "123"), Sub(msg) shown = msg)
        Assert.Equal(DialogResult.Cancel, result)
        Assert.Equal("Card Declined: DECLINE", shown)
        ' The post carries the form's 1230 expiry as 12/30, URL-encoded, together with
        ' RunCardInfo's amount and order id and an empty transactionid for a sale.
        Assert.Contains("type=sale&username=store&password=secret&transactionid=&amount=12.5&ccnumber=4111111111111111&ccexp=12%2F30&cvv=123&orderid=T100", AlphaGatewayFixture.Log())
    End Sub

    <Fact>
    Public Sub CardInfo_SwipedSaleIsApprovedWhenTheGatewayIsSetTo()
        AlphaGatewayFixture.ApproveNext()
        Dim card As CardInfo = Nothing
        Dim swiped As String() = Nothing
        Dim result As DialogResult = RunCardInfo(Sub(f)
                                                     card = DirectCast(f, CardInfo)
                                                     Dim box As Object = f.Controls.Find("txtCardNumber", True).Single()
                                                     ' OnKeyPress is protected, so reflection calls it to
                                                     ' raise KeyPress as typing would. The box is held as
                                                     ' Object so that its card members are reached
                                                     ' late-bound.
                                                     Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                     For Each c As Char In Swipe
                                                         onKeyPress.Invoke(box, {New KeyPressEventArgs(c)})
                                                     Next
                                                     swiped = {CStr(box.Text), Ui.Find(Of MaskedTextBox)(f, "txtExpirationDate").Text, CStr(box.CardLast4), CStr(box.NameOnCard), CStr(box.CardType)}
                                                     Ui.Find(Of TextBox)(f, "txtCVV").Text = "123"
                                                     Ui.Click(f, "btnProcess")
                                                 End Sub, Sub(msg) Throw New Exception(msg))
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal({Visa, "12/30", "1111", "DOE/JOHN", "Visa"}, swiped)
        Assert.Equal("1111", card.LastFour)
        Assert.True(card.PaymentTransactionId > 0)
        ' The gateway's auth code is the transaction id's last six digits, zero-padded. For
        ' example, id 1234567 gives 234567 and id 42 gives 000042.
        Assert.Equal((card.PaymentTransactionId Mod 1000000).ToString("000000"), card.PaymentAuthCode)
    End Sub

    <Fact>
    Public Sub CardInfo_RefusesBadExpiryAndSecurityCodesBeforeSendingAnything()
        ' The log length taken before the four attempts lets the last assert prove that none of
        ' them posted anything.
        Dim before As Integer = AlphaGatewayFixture.Log().Length
        ' The previous month in MMyy form is already past whenever the test runs. The other cases
        ' refuse month 13, a two-digit code and a code containing a letter.
        Dim lastMonth As String = Now.AddMonths(-1).ToString("MMyy")
        For Each entry In {({lastMonth, "123", "Invalid expiration date.  Enter valid MM/YY."}),
                           ({"1330", "123", "Invalid expiration date.  Enter valid MM/YY."}),
                           ({"1230", "12", "Invalid security code.  Value must be a 3 or 4 digit number."}),
                           ({"1230", "1a3", "Invalid security code.  Value must be a 3 or 4 digit number."})}
            Dim shown As String = Nothing
            RunCardInfo(Sub(f) Fill(f, Visa, entry(0), entry(1)), Sub(msg) shown = msg)
            Assert.Equal(entry(2), shown)
        Next
        Assert.Equal(before, AlphaGatewayFixture.Log().Length)
    End Sub

    <Fact>
    Public Sub CardInfo_StaysOpenOnAResultNoGatewayGave()
        ' "None" gives SetupError, which must not close the dialog as if the card were charged.
        Dim shown As String = Nothing
        Assert.Equal(DialogResult.Cancel, RunCardInfo(Sub(f) Fill(f, Visa, "1230", "123"), Sub(msg) shown = msg, "None"))
        Assert.Equal("No processor type setup. View the program Options for configuration.", shown)
    End Sub

    <Fact>
    Public Sub CardProcessor_AlphaRefundAndVoidOfAnApprovedSale()
        Dim cp As CardProcessor = Alpha()
        AlphaGatewayFixture.ApproveNext()
        ' The sale's gateway id lands in PaymentTransactionId and is passed as the original id to
        ' the refund and the void.
        Assert.Equal(CardProcessor.ProcessResultEnum.Success, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Sale, 20D, "T200", Visa, "12/30", "999"))
        Dim saleId As Long = cp.PaymentTransactionId

        ' No approval was queued this time, so the refund is declined; each ApproveNext covers
        ' only one transaction.
        Assert.Equal(CardProcessor.ProcessResultEnum.Declined, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Refund, 5D, "T201", OriginalPaymentTransactionId:=saleId))
        AlphaGatewayFixture.ApproveNext()
        Assert.Equal(CardProcessor.ProcessResultEnum.Success, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Refund, 5D, "T201", OriginalPaymentTransactionId:=saleId))
        AlphaGatewayFixture.ApproveNext()
        Assert.Equal(CardProcessor.ProcessResultEnum.Success, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Void, 20D, "T202", OriginalPaymentTransactionId:=saleId))
        Assert.NotEqual(saleId, cp.PaymentTransactionId)
        ' The void posts the original sale's id with amount 0, even though 20 was passed in.
        Assert.Contains(String.Format("type=void&username=store&password=secret&transactionid={0}&amount=0&", saleId), AlphaGatewayFixture.Log())
    End Sub

    <Fact>
    Public Sub CardProcessor_MapsGatewayAnswersAndSetupFaultsToResults()
        Dim cp As CardProcessor = Alpha()
        ' A number that differs only in its last digit is refused by the gateway. That reply maps
        ' to Error, with the gateway text and reference id kept in ErrorMessage, and so does a
        ' refund of unknown transaction 42.
        Assert.Equal(CardProcessor.ProcessResultEnum.Error, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Sale, 1D, "T1", "4111111111111112", "12/30", "123"))
        Assert.Equal("Processing Error: Invalid Credit Card Number REFID:1", cp.ErrorMessage)
        Assert.Equal(CardProcessor.ProcessResultEnum.Error, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Refund, 1D, "T1", OriginalPaymentTransactionId:=42))
        Assert.Equal("Processing Error: Transaction not found REFID:5", cp.ErrorMessage)

        ' Nothing listens on loopback port 1, so the post fails with a WebException, which is
        ' reported as SystemError rather than as a decline.
        cp.MerchantPostUrl = "http://127.0.0.1:1/"
        Assert.Equal(CardProcessor.ProcessResultEnum.SystemError, cp.ProcessCard("Alpha Card Services", ICommon.TransactionTypeEnum.Sale, 1D, "T1", Visa, "12/30", "123"))
        Assert.StartsWith("System error: Unhandled WebException:", cp.ErrorMessage)

        ' Processor names must match in full: a shortened name or a number gives SetupError.
        Assert.Equal(CardProcessor.ProcessResultEnum.SetupError, cp.ProcessCard("Alpha", ICommon.TransactionTypeEnum.Sale, 1D))
        Assert.Equal("Invalid processor type. Check the selected Processor under the program Options.", cp.ErrorMessage)
        Assert.Equal(CardProcessor.ProcessResultEnum.SetupError, cp.ProcessCard("9", ICommon.TransactionTypeEnum.Sale, 1D))
        ' A reversal is not integrated for Element or PayLink: refused, not reported as approved.
        Assert.Equal(CardProcessor.ProcessResultEnum.SystemError, cp.ProcessCard("Element Payment Services", ICommon.TransactionTypeEnum.Reversal, 1D))
        ' With a valid DLL path set, the reported error comes from the reversal type, not from the
        ' missing-DLL fault seen at the end of the PayLink test.
        cp.MerchantTerminalAppPath = PayLinkDll
        Assert.Equal(CardProcessor.ProcessResultEnum.SystemError, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Reversal, 1D))
        Assert.Equal("System error: Transaction type Reversal not integrated for this processor.", cp.ErrorMessage)
    End Sub

    <Fact>
    Public Sub PayLink_SaleRefundAndVoidThroughTheIntegrationDll()
        Dim cp As New CardProcessor() With {.MerchantTerminalAppPath = PayLinkDll}
        ' A card line with no approval makes the DLL decline the sale.
        PayLinkPage("card=" & Visa)
        Assert.Equal(CardProcessor.ProcessResultEnum.Declined, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Sale, 30D, "P1", TerminalDescr:="Front", UserName:="ann"))
        Assert.Equal("Card Declined: DECLINED", cp.ErrorMessage)

        PayLinkPage("card=" & Visa, "entry=MANUAL", "approve=true")
        Assert.Equal(CardProcessor.ProcessResultEnum.Success, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Sale, 30D, "P1", TerminalDescr:="Front", UserName:="ann"))
        Dim saleId As Long = cp.PaymentTransactionId
        ' With entry=MANUAL, Swiped reads False; the last four and the logo come from the DLL's
        ' answer.
        Assert.Equal({"1111", "VISA", "False"}, {cp.LastFour, cp.CardLogo, cp.Swiped.ToString()})

        PayLinkPage("approve=true")
        Assert.Equal(CardProcessor.ProcessResultEnum.Success, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Refund, 10D, "P2", OriginalPaymentTransactionId:=saleId))
        PayLinkPage("approve=true")
        Assert.Equal(CardProcessor.ProcessResultEnum.Success, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Void, 30D, "P3", OriginalPaymentTransactionId:=saleId))
        Assert.NotEqual(saleId, cp.PaymentTransactionId)

        ' The voided sale is gone; a cancelled page is a user abort; a missing DLL is a setup fault.
        PayLinkPage("approve=true")
        ' Voiding the already voided sale again fails as SystemError, and the DLL's text is
        ' carried into ErrorMessage.
        Assert.Equal(CardProcessor.ProcessResultEnum.SystemError, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Void, 30D, "P4", OriginalPaymentTransactionId:=saleId))
        Assert.Equal("Unknown error: ORIGINAL TRANSACTION NOT FOUND", cp.ErrorMessage)
        PayLinkPage("cancel=true")
        Assert.Equal(CardProcessor.ProcessResultEnum.UserAbort, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Sale, 30D, "P5"))
        ' Appending .missing makes the path point at no file.
        cp.MerchantTerminalAppPath = PayLinkDll & ".missing"
        Assert.Equal(CardProcessor.ProcessResultEnum.SystemError, cp.ProcessCard("Assure Secure Processing", ICommon.TransactionTypeEnum.Sale, 30D, "P6"))
        Assert.Equal("System error: The card processor integration DLL file is incorrect.  See Options.", cp.ErrorMessage)
    End Sub

    <Fact>
    Public Sub ManualCardInfo_TakesFourDigitsAndRefusesThree()
        Dim refusal As String = Nothing
        Using manual As ManualCardInfo = RunManual("123", Sub(msg) refusal = msg)
            ' The refusal message was answered and CloseBox then cancelled the dialog, so no last
            ' four were kept.
            Assert.Equal(DialogResult.Cancel, manual.DialogResult)
            Assert.Null(manual.LastFour)
        End Using
        Assert.Equal("Please enter the last four digits of the credit card number.", refusal)
        Using manual As ManualCardInfo = RunManual("0123", Sub(msg) Throw New Exception(msg))
            Assert.Equal(DialogResult.OK, manual.DialogResult)
            Assert.Equal({"0123", "AUTH77"}, {manual.LastFour, manual.PaymentAuthCode})
        End Using
    End Sub

    ''' <summary>
    ''' Any form other than the dialog is treated as a message box: its text goes to message, and
    ''' then the dialog is closed as cancelled. The dialog is returned undisposed so that the caller
    ''' can read its results and must dispose it.
    ''' </summary>
    Private Shared Function RunManual(lastFour As String, message As Action(Of String)) As ManualCardInfo
        Dim manual As New ManualCardInfo()
        Ui.WhileOpen(Sub(f)
                         If f Is manual Then
                             Ui.Find(Of TextBox)(f, "txtCardNumber").Text = lastFour
                             Ui.Find(Of TextBox)(f, "txtAuthCode").Text = "AUTH77"
                             Ui.Click(f, "btnProcess")
                         Else
                             message(Ui.Answer(f, DialogResult.OK))
                             ' BeginInvoke defers the close until this answer has returned, so it
                             ' runs on the dialog's own loop after the box has its result.
                             manual.BeginInvoke(Sub() CloseBox(manual))
                         End If
                     End Sub, Sub() manual.ShowDialog())
        Return manual
    End Function

    ' Closes a dialog as its close box does. (Mono, unlike .NET, no longer closes a modal dialog
    ' on a button's DialogResult once a close has been cancelled.)
    Private Shared Sub CloseBox(f As Form)
        ' Setting Cancel before Close makes ShowDialog return Cancel, whatever result a button set
        ' earlier.
        f.DialogResult = DialogResult.Cancel
        f.Close()
    End Sub

    Private Shared Function Alpha() As CardProcessor
        ' These credentials are the username and password that the logged posts are expected to
        ' contain.
        Return New CardProcessor() With {.MerchantUsername = "store", .MerchantPassword = "secret", .MerchantPostUrl = AlphaGatewayFixture.Url}
    End Function

    ' What the cardholder does on PayLink's page for the next transaction (read and removed by the DLL).
    Private Shared Sub PayLinkPage(ParamArray lines As String())
        ' Each call overwrites the control file, so only the lines of the latest call apply to the
        ' next transaction.
        IO.File.WriteAllLines(Path.Combine(Path.GetDirectoryName(PayLinkDll), "PayLinkStandIn.control"), lines)
    End Sub

    Private Shared Sub Fill(f As Form, number As String, expiry As String, cvv As String)
        Ui.Find(Of TextBox)(f, "txtCardNumber").Text = number
        Ui.Find(Of MaskedTextBox)(f, "txtExpirationDate").Text = expiry
        Ui.Find(Of TextBox)(f, "txtCVV").Text = cvv
        ' Clicking Process runs validation and then, when validation passes, the gateway call.
        Ui.Click(f, "btnProcess")
    End Sub

    ' Shows CardInfo for a 12.50 sale on the Alpha stand-in, lets enter act on it, and hands each
    ' message box's text to message, then cancels the dialog.
    Private Shared Function RunCardInfo(enter As Action(Of Form), message As Action(Of String), Optional processor As String = "Alpha Card Services") As DialogResult
        ' Assigned inside the body lambda once ShowDialog returns, and read after the dialog has
        ' been disposed.
        Dim result As DialogResult
        ' The 12.5 amount and T100 order id are what the logged-post assertion expects.
        Using card As New CardInfo(processor, ICommon.TransactionTypeEnum.Sale, 12.5D, "T100") With {.MerchantUsername = "store", .MerchantPassword = "secret", .MerchantPostUrl = AlphaGatewayFixture.Url}
            Ui.WhileOpen(Sub(f)
                             If f Is card Then
                                 enter(f)
                             Else
                                 message(Ui.Answer(f, DialogResult.OK))
                                 ' Deferred for the same reason as in RunManual: the close must
                                 ' run after the message box has closed.
                                 card.BeginInvoke(Sub() CloseBox(card))
                             End If
                         End Sub, Sub() result = card.ShowDialog())
        End Using
        Return result
    End Function
End Class

' Starts an Alpha direct post stand-in of its own (stubs/AlphaCardGateway, built with POS.sln or here) on a
' free port of 127.0.0.1, so no other run shares its approvals and log, and stops it afterwards.
Public Class AlphaGatewayFixture
    Implements IDisposable

    ''' <summary>
    ''' Shared so that the Shared Url, ApproveNext and Log can reach the port without a fixture
    ''' instance. The constructor sets it before any test in the class runs.
    ''' </summary>
    Private Shared _port As Integer
    Private ReadOnly _process As Process

    Public Sub New()
        ' Binding port 0 lets the system pick a free port, which is read and then released so the
        ' gateway process can bind it.
        Dim free As New Sockets.TcpListener(IPAddress.Loopback, 0)
        free.Start()
        _port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Walks up from the test output folder to the folder that holds POS.sln, where the gateway
        ' project lives.
        While Not File.Exists(Path.Combine(dir.FullName, "POS.sln"))
            dir = dir.Parent
        End While
        Dim dll As String = Path.Combine(dir.FullName, "stubs", "AlphaCardGateway", "bin", "Debug", "net10.0", "AlphaCardGateway.dll")
        ' Builds the gateway project only when its DLL is absent, and waits for the build to
        ' finish before starting it.
        If Not File.Exists(dll) Then Process.Start("dotnet", "build """ & Path.Combine(dir.FullName, "stubs", "AlphaCardGateway", "AlphaCardGateway.csproj") & """").WaitForExit()
        ' The port is passed as the program's argument, so the server listens exactly where Url
        ' and the control calls point.
        _process = Process.Start(New ProcessStartInfo("dotnet", """" & dll & """ " & _port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim until As DateTime = DateTime.Now.AddSeconds(30)
        ' Polls every 100 ms for up to 30 seconds, and gives up early if the process has already
        ' exited.
        While Not Listening()
            If DateTime.Now > until OrElse _process.HasExited Then Throw New Exception("The Alpha gateway stand-in did not start: " & dll)
            Threading.Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>
    ''' A completed TCP connect shows the server has bound the port; a refused connect raises
    ''' SocketException and means it is not ready yet.
    ''' </summary>
    Private Shared Function Listening() As Boolean
        Try
            Using c As New Sockets.TcpClient("127.0.0.1", _port)
                Return True
            End Using
        Catch ex As Sockets.SocketException
            Return False
        End Try
    End Function

    Friend Shared ReadOnly Property Url As String
        Get
            Return "http://127.0.0.1:" & _port & "/api/transact.php"
        End Get
    End Property

    Friend Shared Sub ApproveNext()
        Using wc As New WebClient()
            ' An empty post to this control path approves only the next transaction the server
            ' receives.
            wc.UploadString("http://127.0.0.1:" & _port & "/control/approve-next", "")
        End Using
    End Sub

    Friend Shared Function Log() As String
        Using wc As New WebClient()
            ' Returns the whole request log as text; tests search it with Contains or compare its
            ' length.
            Return wc.DownloadString("http://127.0.0.1:" & _port & "/control/log")
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs when xUnit disposes the class fixture after the class's tests, and stops the server
        ' unless it has already exited.
        If _process IsNot Nothing AndAlso Not _process.HasExited Then _process.Kill()
    End Sub
End Class
