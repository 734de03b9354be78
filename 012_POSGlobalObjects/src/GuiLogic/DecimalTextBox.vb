Imports System.ComponentModel
Imports System.Globalization

Namespace GuiLogic
''' <summary>
''' A text box for numbers. A value put into Text is shown with DecimalPlaces decimals (with group
''' separators for Dollar, as a plain number for NonDollar), typing is limited to what a number
''' can hold, and leaving the box puts the typed number back in that form.
''' </summary>
Public Class DecimalTextBox
    Inherits TextBox

    Public Enum FormatTypeEnum
        Dollar
        NonDollar
    End Enum

    Private _decimalPlaces As Integer = 2
    <DefaultValue(2)> _
    Public Property DecimalPlaces() As Integer
        Get
            Return _decimalPlaces
        End Get
        Set(ByVal value As Integer)
            _decimalPlaces = value
            MyBase.Text = FormatAmount(MyBase.Text)
        End Set
    End Property

    Private _formatType As FormatTypeEnum = FormatTypeEnum.Dollar
    <DefaultValue(GetType(FormatTypeEnum), "Dollar")> _
    Public Property FormatType() As FormatTypeEnum
        Get
            Return _formatType
        End Get
        Set(ByVal value As FormatTypeEnum)
            _formatType = value
            MyBase.Text = FormatAmount(MyBase.Text)
        End Set
    End Property

    Private _allowNegativeNumbers As Boolean = False
    <DefaultValue(False)> _
    Public Property AllowNegativeNumbers() As Boolean
        Get
            Return _allowNegativeNumbers
        End Get
        Set(ByVal value As Boolean)
            _allowNegativeNumbers = value
        End Set
    End Property

    ''' <summary>
    ''' The number in the box, or 0 while the text is blank or not yet a number.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property Amount() As Decimal
        Get
            Dim result As Decimal
            If Decimal.TryParse(MyBase.Text, NumberStyles.Number, CultureInfo.CurrentCulture, result) Then
                Return result
            End If
            Return 0D
        End Get
    End Property

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = FormatAmount(value)
        End Set
    End Property

    Private Function FormatAmount(ByVal value As String) As String
        Dim number As Decimal
        If Not Decimal.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, number) Then
            Return value
        End If
        Return number.ToString(If(_formatType = FormatTypeEnum.NonDollar, "F", "N") & _decimalPlaces.ToString())
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim separator As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Dim otherText As String = MyBase.Text.Remove(SelectionStart, SelectionLength)

        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then
            ' allowed
        ElseIf e.KeyChar.ToString() = separator AndAlso _decimalPlaces > 0 AndAlso Not otherText.Contains(separator) Then
            ' one decimal separator
        ElseIf e.KeyChar = "-"c AndAlso _allowNegativeNumbers AndAlso SelectionStart = 0 AndAlso Not otherText.Contains("-") Then
            ' a leading minus sign
        Else
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.Text = FormatAmount(Amount.ToString(CultureInfo.CurrentCulture))
        MyBase.OnLeave(e)
    End Sub
End Class
End Namespace
