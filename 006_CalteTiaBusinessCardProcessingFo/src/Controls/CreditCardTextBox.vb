' Reads a card swipe that arrives as keystrokes. A '%' starts a hidden capture, each following key
' is appended to fullCardData instead of being shown, and the second '?' ends the capture. The
' captured text is then split into the public track and field values, the box shows the account
' digits, and ScanComplete is raised so handlers can read those fields. CardType derives a brand
' from Track2.
Imports System.Text.RegularExpressions
Namespace Controls
Class CreditCardTextBox
    Inherits TextBox

    Public Event ScanComplete()

    Private blnHideChars As Boolean

    Private fullCardData As String
    ''' <summary>
    ''' Counts the '?' terminators seen since the last '%': it is 1 while the first track is read
    ''' and 2 after that track ends.
    ''' </summary>
    Private trackCnt As Int16
    Public Track1 As String
    Public Track2 As String
    Public CardLast4 As String
    Public ExpirationDate As String
    Public NameOnCard As String

    Public ReadOnly Property CardType() As String
        Get
            If Track2 Is Nothing Then
                Return Nothing
            Else
                ' The account number is the part of Track2 before the first '='. Track2 stays
                ' Nothing until a scan completes.
                Dim cardAcct = Track2.Split("="c).First
                If Regex.IsMatch(cardAcct, "^4\d{3}-?\d{4}-?\d{4}-?\d{4}$") Then Return "Visa"
                If Regex.IsMatch(cardAcct, "^5[1-5]\d{2}-?\d{4}-?\d{4}-?\d{4}$") Then Return "Mastercard"
                If Regex.IsMatch(cardAcct, "^3[4,7]\d{13}$") Then Return "American Express"
                If Regex.IsMatch(cardAcct, "^3[0,6,8]\d{12}$") Then Return "Diner's Club"
                If Regex.IsMatch(cardAcct, "^6011-?\d{4}-?\d{4}-?\d{4}$") Then Return "Discover"
                If Regex.IsMatch(cardAcct, "^(?:2131|1800|35\d{3})\d{11}$") Then Return "JCB"
                Return Nothing
            End If
        End Get
    End Property

    Private Sub CreditCardTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If e.KeyChar = "%"c Then
            fullCardData = e.KeyChar
            Me.Text = Nothing
            blnHideChars = True
            trackCnt = 1
            e.Handled = True

        ElseIf blnHideChars = True Then
            fullCardData = fullCardData & e.KeyChar

            If e.KeyChar = "?"c AndAlso trackCnt = 1 Then
                trackCnt = 2
            ElseIf e.KeyChar = "?"c AndAlso trackCnt = 2 Then
                Track1 = fullCardData.Split(";"c)(0).Trim
                Track2 = fullCardData.Split(";"c)(1).Trim
                CardLast4 = Strings.Right(Track1.Split("^"c)(0).Trim, 4)
                NameOnCard = Track1.Split("^"c)(1).Trim
                ' Swaps the first two character pairs of the third '^' field, so "2512..." becomes
                ' "1225".
                ExpirationDate = String.Format("{0}{1}", Track1.Split("^"c)(2).Trim.Substring(2, 2), Track1.Split("^"c)(2).Trim.Substring(0, 2))
                Me.Text = Track1.Split("^"c)(0).Trim.Substring(2)
                blnHideChars = False
                RaiseEvent ScanComplete()
            End If

            ' Every key during a capture is swallowed, so swipe data never appears in the box.
            e.Handled = True

        End If

    End Sub
End Class
End Namespace
