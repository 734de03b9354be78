' Takes a card payment through a hosted web cart shown in an embedded browser, and reports the
' outcome through read-only properties and DialogResult. On Load, gw_printField builds a query
' string of cart fields that ends with a hash field, and the browser navigates to the cart with
' it. A card swipe fills the page's number, expiry and card-type fields, and Button1 skips the
' swipe for manual entry. Every completed page is checked, and when the cart reports show_receipt
' the CONTINUE link's query is parsed and an approved sale is stored. The merchant properties must
' be set before Load, because gw_printField reads them there.
Imports CalteTia.Business.Security
Imports System.Text

Public Class AlphaCardQuickClick

    Private _merchantUsername As String
    Public Property MerchantUsername() As String
        Get
            Return _merchantUsername
        End Get
        Set(ByVal value As String)
            _merchantUsername = value
        End Set
    End Property
    Private _merchantPassword As String
    Public Property MerchantPassword() As String
        Get
            Return _merchantPassword
        End Get
        Set(ByVal value As String)
            _merchantPassword = value
        End Set
    End Property
    Private _merchantPostUrl As String
    Public Property MerchantPostUrl() As String
        Get
            Return _merchantPostUrl
        End Get
        Set(ByVal value As String)
            _merchantPostUrl = value
        End Set
    End Property
    Private _merchantKeyId As String
    Public Property MerchantKeyId() As String
        Get
            Return _merchantKeyId
        End Get
        Set(ByVal value As String)
            _merchantKeyId = value
        End Set
    End Property
    Private _merchantKeyText As String
    Public Property MerchantKeyText() As String
        Get
            Return _merchantKeyText
        End Get
        Set(ByVal value As String)
            _merchantKeyText = value
        End Set
    End Property
    ''' <summary>
    ''' Set to True once the scan panel is left, by a swipe or by Button1; while it is False, every
    ''' completed page brings the scan panel back.
    ''' </summary>
    Private _manual As Boolean

    ''' <summary>
    ''' queryString collects "?name=value&amp;name=value" across calls to gw_printField, and the two
    ''' hash builders hold pipe-terminated names and values until the hash field is written.
    ''' </summary>
    Dim queryString As New StringBuilder
    Dim gw_hashNames As New StringBuilder
    Dim gw_hashValues As New StringBuilder
    Dim hashedResult As New StringBuilder
    Private _amount As Decimal
    Private _transactionNumber As String
    Private _userName As String
    Private _terminalDescr As String

    Private _paymentAuthCode As String

    Public ReadOnly Property PaymentAuthCode() As String
        Get
            Return _paymentAuthCode
        End Get
    End Property
    Private _paymentTransactionId As Long

    Public ReadOnly Property PaymentTransactionId() As Long
        Get
            Return _paymentTransactionId
        End Get
    End Property
    Private _lastFour As String

    Public ReadOnly Property LastFour() As String
        Get
            Return _lastFour
        End Get
    End Property
    Private _cardLogo As String

    Public ReadOnly Property CardLogo() As String
        Get
            Return _cardLogo
        End Get
    End Property

    ''' <summary>
    ''' Amount defaults to 0 and TransactionNumber to Nothing; both are sent with the cart fields on
    ''' Load. ProcessorType only sets the label text.
    ''' </summary>
    Public Sub New(ByVal ProcessorType As String, ByVal TerminalDescr As String, ByVal UserName As String, Optional ByVal Amount As Decimal = 0, Optional ByVal TransactionNumber As String = Nothing)
        InitializeComponent()
        lblMerchant.Text = String.Format("Processor: {0}", ProcessorType)
        _amount = Amount
        _transactionNumber = TransactionNumber
        _userName = UserName
        _terminalDescr = TerminalDescr
        pnlMain.BackColor = Drawing.Color.White
        WebBrowser1.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Card number is the Track2 text before its first '='. A page element that is missing is left
    ''' alone.
    ''' </summary>
    Private Sub CardNumber_ScanComplete() Handles txtCardNumber.ScanComplete
        _manual = True
        Dim card_type = WebBrowser1.Document.GetElementById("cardtype")
        Dim ccnumber = WebBrowser1.Document.GetElementById("ccnumber")
        Dim ccexp = WebBrowser1.Document.GetElementById("ccexp")
        If (ccnumber IsNot Nothing) Then
            ccnumber.InnerText = txtCardNumber.Track2.Split("="c).First()
        End If

        If (ccexp IsNot Nothing) Then
            ' Selects the first option whose value exactly equals the reader's expiration date; if
            ' none matches, the selection does not change.
            For i As Integer = 0 To ccexp.Children.Count - 1
                If (ccexp.Children.Item(i).GetAttribute("value") = txtCardNumber.ExpirationDate) Then
                    ccexp.SetAttribute("selectedIndex", i.ToString())
                    Exit For
                End If
            Next
        End If

        If (card_type IsNot Nothing) Then
            For i As Integer = 0 To card_type.Children.Count - 1
                ' Ignores case, apostrophes and spaces on both sides, so an option "Master Card"
                ' matches a reader type of "mastercard".
                If (card_type.Children.Item(i).InnerText.ToLower().Replace("'", "").Replace(" ", "") = txtCardNumber.CardType.ToLower().Replace("'", "").Replace(" ", "")) Then
                    card_type.SetAttribute("selectedIndex", i.ToString())
                    Exit For
                End If
            Next
        End If
        pnlScan.Visible = False
        WebBrowser1.Visible = True
        pnlMain.Enabled = True
    End Sub

    ''' <summary>
    ''' Draws a one-pixel black line along the bottom edge of Panel1.
    ''' </summary>
    Public Sub Panel_OnPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim Box As Panel = DirectCast(sender, Panel)
        MyBase.OnPaint(e)
        e.Graphics.DrawLine(Pens.Black, New Drawing.Point(0, Box.Height - 1), New Drawing.Point(Box.Width, Box.Height - 1))
    End Sub

    ''' <summary>
    ''' A non-Nothing value adds "name|" and "value|" to the hash builders. A Nothing value instead
    ''' appends the merchant key text to the values, then uses the names followed by getMd5Hash of
    ''' the values as this field's value. The builders are then reset. With fields a=1 and b=2
    ''' before the hash, names are "a|b|" and the hashed text is "1|2|" plus the key text.
    ''' </summary>
    Public Sub gw_printField(ByVal name As String, ByVal value As String)
        If value Is Nothing Then
            gw_hashValues.Append(_merchantKeyText)
            hashedResult.Append(gw_hashNames.ToString())
            hashedResult.Append(Cryptography.getMd5Hash(gw_hashValues.ToString()))
            value = hashedResult.ToString()
            gw_hashNames = New StringBuilder
            gw_hashValues = New StringBuilder
        Else
            gw_hashNames.AppendFormat("{0}|", name)
            gw_hashValues.AppendFormat("{0}|", value)
        End If
        ' The first field gets "?" and every later field gets "&", so the string can be appended
        ' directly to the cart address.
        If queryString.Length = 0 Then
            queryString.Append("?")
        Else
            queryString.Append("&")
        End If
        queryString.AppendFormat("{0}={1}", name, value)
    End Sub

    Private Sub AlphaCardQuickClick_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order of these calls sets the order of the names and values that are hashed.
        ' KeyPreview lets the form see keystrokes before its controls do.
        KeyPreview = True
        'Determines if the Customer's Receipt is always displayed one second after the message card.cart.auth.
        gw_printField("customer_receipt", False)
        '  This is the URL the customer will be redirected to on the ‘transaction complete’ page.
        gw_printField("url_finish", "about:blank")
        ' False and the Decimal amount are passed to a String parameter, so Visual Basic converts
        ' them to text (for example "False").
        gw_printField("key_id", _merchantKeyId)
        gw_printField("action", "process_fixed")
        gw_printField("order_description", String.Format("Terminal: {0} Ticket: {1} Employee: {2}", _terminalDescr, _transactionNumber, _userName))
        gw_printField("amount", _amount)
        'Last since we use it for hash
        gw_printField("hash", Nothing)
        ' queryString is formatted into the address through its ToString; the hash field is
        ' already in it at this point.
        WebBrowser1.Navigate(String.Format("https://secure.alphacardgateway.com/cart/cart.php{0}", queryString))

    End Sub


    Dim fullCardData As String
    Dim trackCnt As Int16
    Public Track1 As String
    Public Track2 As String
    Public CardLast4 As String
    Public ExpirationDate As String
    Public NameOnCard As String

    'Keyboard Stuff
    Dim blnHideChars As Boolean

    ''' <summary>
    ''' Runs after every page load, including the first. Only the cart path is parsed: each pair's
    ''' key is the text before its first '=', and its value is the text after its last '='.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        If Not _manual Then
            pnlScan.Visible = True
            txtCardNumber.Focus()
        End If
        Try
            If (e.Url.AbsolutePath = "/cart/cart.php") Then

                Dim result_get_dictionary As New Dictionary(Of String, String)
                Dim queryCmd As String
                Dim name As String
                Dim arrpairQuery() As String
                Dim current As String
                ' Uri.Query includes the leading '?' when it is not empty, so it is removed before
                ' splitting.
                If Not e.Url.Query.StartsWith("?") Then
                    arrpairQuery = e.Url.Query.Split("&"c)
                Else
                    arrpairQuery = e.Url.Query.Substring(1).Split("&"c)
                End If
                For Each current In arrpairQuery
                    ' Dictionary.Add throws on a repeated key, and a missing "action" key throws
                    ' on lookup; both go to the Catch.
                    result_get_dictionary.Add(current.Split("="c).First(), current.Split("="c).Last())
                Next

                If result_get_dictionary("action") = "show_receipt" Then
                    ' Hides the browser while the receipt is read; DoEvents lets the form repaint
                    ' first.
                    WebBrowser1.Visible = False
                    Application.DoEvents()
                    Dim receipt_POST_dictionary As New Dictionary(Of String, String)

                    ' Only anchors whose text is CONTINUE and whose href starts with the sale
                    ' prefix are read; for a repeated key, the first value is kept.
                    For Each receiptLinks As HtmlElement In WebBrowser1.Document.GetElementsByTagName("A")
                        queryCmd = CType(receiptLinks.DomElement, mshtml.HTMLAnchorElementClass).href
                        name = receiptLinks.InnerText
                        If name = "CONTINUE" Then
                            If (queryCmd.StartsWith("about:blank?type=sale")) Then
                                arrpairQuery = queryCmd.Substring(queryCmd.IndexOf("?") + 1).Split("&"c)
                                For Each current In arrpairQuery
                                    If Not receipt_POST_dictionary.ContainsKey(current.Split("="c).First()) Then
                                        receipt_POST_dictionary.Add(current.Split("="c).First(), current.Split("="c).Last())
                                    End If
                                Next
                            End If
                        End If
                    Next
                    Dim response = receipt_POST_dictionary("responsetext")
                    ' Only "SUCCESS" is handled; any other response text leaves the form open with
                    ' no message.
                    Select Case response
                        Case "SUCCESS"
                            Dim approved = receipt_POST_dictionary("response")
                            ' A response of "1" stores the result, and setting DialogResult closes
                            ' the form when it is shown modally. Any other value shows the
                            ' response text. CLng throws on a non-numeric transaction id.
                            If approved = "1" Then
                                _paymentAuthCode = receipt_POST_dictionary("authcode")
                                _paymentTransactionId = CLng(receipt_POST_dictionary("transactionid"))
                                ' Last four and card type come from the reader control, not from
                                ' the page.
                                _lastFour = txtCardNumber.CardLast4
                                _cardLogo = txtCardNumber.CardType
                                DialogResult = DialogResult.OK
                            Else
                                WebBrowser1.Visible = True
                                Application.DoEvents()
                                Global.MessageBoxEx.Show(receipt_POST_dictionary("responsetext"), "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, Nothing, Nothing, Nothing)
                            End If
                    End Select

                End If

            End If
        Catch ex As Exception
            ' On any error the browser is shown again and the message is displayed; the form stays
            ' open.
            WebBrowser1.Visible = True
            Application.DoEvents()
            Global.MessageBoxEx.Show(String.Format("Unhandled exception: {0}", ex.Message), "Processing Result", MessageBoxButtons.OK, MessageBoxIcon.Warning, ex, Nothing, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the same screen state as a swipe, but no page fields are filled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        pnlScan.Visible = False
        pnlMain.Enabled = True
        WebBrowser1.Visible = True
        _manual = True
    End Sub

    Private Sub Button1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseUp
        ' Returns keyboard focus to the reader text box after the button is released.
        txtCardNumber.Focus()
    End Sub

    Private Sub RectangleShape1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        txtCardNumber.Focus()
    End Sub

End Class
