' Builds the dialog entirely in code. The constructor places an optional system icon and a label
' sized to the wrapped text, then a row of equally sized buttons right-aligned beneath them. When
' an exception is passed, it also adds a details button at the left and a text box kept below the
' visible area. ResultsFor decides which DialogResult each button returns, and IconFor which image
' is drawn, if any. After construction the only live state is the details pair, which
' DetailsButton_Click toggles by resizing the form.
Namespace MessageBoxEx

    ''' <summary>
    ''' The dialog behind MessageBoxEx.Show: icon, text, the buttons of a MessageBoxButtons set and,
    ''' when an exception is given, a "See details..." button that shows the exception text.
    ''' </summary>
    Friend Class MessageBoxExForm
        Inherits Form

        ''' <summary>
        ''' The form grows by this much when details show, and the text box is this tall less one
        ''' pad, so the box fills the added space and leaves a pad of margin below.
        ''' </summary>
        Private Const DetailsHeight As Integer = 160
        Private ReadOnly _details As TextBox
        Private ReadOnly _detailsButton As Button

        Public Sub New(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon,
                       ByVal ex As Exception, ByVal captions As String(), ByVal big As Boolean)
            Me.Text = caption
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = (Form.ActiveForm Is Nothing)
            If big Then Font = New Font(Font.FontFamily, 12.0F)

            Dim pad As Integer = If(big, 16, 12)
            Dim minButton As Size = If(big, New Size(120, 60), New Size(75, 23))

            ' Icon
            Dim left As Integer = pad
            Dim ico As Icon = IconFor(icon)
            Dim iconHeight As Integer = 0
            If ico IsNot Nothing Then
                ' AutoSize gives the picture box the bitmap's size, so pic.Right sets where the
                ' text starts and pic.Height counts toward the row height.
                Dim pic As New PictureBox With {.Image = ico.ToBitmap(), .SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(pad, pad)}
                Controls.Add(pic)
                left = pic.Right + pad
                iconHeight = pic.Height
            End If

            ' Text
            Dim textSize As Size = TextRenderer.MeasureText(If(text, ""), Font, New Size(If(big, 560, 400), 0), TextFormatFlags.WordBreak)
            Dim lbl As New Label With {.AutoSize = False, .Text = text, .Location = New Point(left, pad), .Size = textSize + New Size(4, 4)}
            Controls.Add(lbl)

            ' Buttons: each keeps its standard result; captions only relabel them.
            Dim results As DialogResult() = ResultsFor(buttons)
            ' Worked case: YesNo with button3Text given has 2 results, so offset is 1, Yes reads
            ' captions(1) and No reads captions(2). With button3Text Nothing, or with a 3-button
            ' set, offset is 0.
            Dim offset As Integer = If(results.Length < 3 AndAlso captions(2) IsNot Nothing, 3 - results.Length, 0)
            Dim btns As New List(Of Button)
            Dim btnSize As Size = minButton
            For i As Integer = 0 To results.Length - 1
                Dim b As New Button With {.DialogResult = results(i), .Text = If(captions(i + offset), results(i).ToString())}
                ' btnSize ends as the widest and tallest caption plus 20 by 10 pixels, never under
                ' minButton, and every button is later given this one size.
                btnSize = New Size(Math.Max(btnSize.Width, TextRenderer.MeasureText(b.Text, Font).Width + 20),
                                   Math.Max(btnSize.Height, TextRenderer.MeasureText(b.Text, Font).Height + 10))
                If results(i) = DialogResult.Cancel Then CancelButton = b
                btns.Add(b)
            Next
            AcceptButton = btns(0)
            ' A lone OK button also answers Esc, and that in turn enables the close box below.
            If results.Length = 1 Then CancelButton = btns(0)
            ' As with the standard message box, the close box is only offered where Cancel exists.
            ControlBox = CancelButton IsNot Nothing

            If ex IsNot Nothing Then
                _detailsButton = New Button With {.Text = "See details...", .Size = New Size(Math.Max(btnSize.Width, TextRenderer.MeasureText("Hide details", Font).Width + 20), btnSize.Height)}
                AddHandler _detailsButton.Click, AddressOf DetailsButton_Click
            End If

            ' E.g. two buttons of 75 with pad 12 span 2 x (75 + 12) - 12 = 162, and a details
            ' button adds its width and two pads. The form then takes the larger of this row plus
            ' a pad each side and the label's right edge plus a pad.
            Dim buttonsWidth As Integer = btns.Count * (btnSize.Width + pad) - pad + If(_detailsButton Is Nothing, 0, _detailsButton.Width + pad * 2)
            Dim width As Integer = Math.Max(lbl.Right + pad, buttonsWidth + pad * 2)
            Dim top As Integer = pad + Math.Max(iconHeight, lbl.Height) + pad

            ' Buttons are placed right to left starting from width - pad, so the last button sits
            ' at the right edge and the first (the default) ends up leftmost; the details button
            ' is positioned separately at the left pad.
            Dim x As Integer = width - pad
            For i As Integer = btns.Count - 1 To 0 Step -1
                x -= btnSize.Width
                btns(i).Size = btnSize
                btns(i).Location = New Point(x, top)
                x -= pad
            Next
            Controls.AddRange(btns.ToArray())
            ' This height assumes details are hidden. The text box is then placed at this bottom
            ' edge, out of view until the toggle enlarges the form.
            ClientSize = New Size(width, top + btnSize.Height + pad)

            If _detailsButton IsNot Nothing Then
                _detailsButton.Location = New Point(pad, top)
                Controls.Add(_detailsButton)
                _details = New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False,
                                             .Text = ex.ToString(), .Visible = False,
                                             .Location = New Point(pad, ClientSize.Height), .Size = New Size(width - pad * 2, DetailsHeight - pad)}
                Controls.Add(_details)
            End If
        End Sub

        Private Sub DetailsButton_Click(sender As Object, e As EventArgs)
            _details.Visible = Not _details.Visible
            _detailsButton.Text = If(_details.Visible, "Hide details", "See details...")
            ' Visibility and height change together, so each click undoes the last one: a height H
            ' becomes H + 160, then H again.
            ClientSize = New Size(ClientSize.Width, ClientSize.Height + If(_details.Visible, DetailsHeight, -DetailsHeight))
        End Sub

        Private Shared Function ResultsFor(ByVal buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : Return {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : Return {DialogResult.Retry, DialogResult.Cancel}
                ' Any set not listed, MessageBoxButtons.OK included, yields a single OK button.
                Case Else : Return {DialogResult.OK}
            End Select
        End Function

        Private Shared Function IconFor(ByVal icon As MessageBoxIcon) As Icon
            ' Hand = Stop = Error, Exclamation = Warning, Asterisk = Information share values.
            Select Case icon
                Case MessageBoxIcon.Error : Return SystemIcons.Error
                Case MessageBoxIcon.Question : Return SystemIcons.Question
                Case MessageBoxIcon.Warning : Return SystemIcons.Warning
                Case MessageBoxIcon.Information : Return SystemIcons.Information
                Case Else : Return Nothing
            End Select
        End Function

    End Class

End Namespace
