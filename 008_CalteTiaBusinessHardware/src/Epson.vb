Imports System.Drawing.Printing

Class Epson

   Dim prn As PrintDevice

#Region "Constructors"

   ''' <summary>
   ''' Binds this instance to the named printer; every later call goes to that device.
   ''' </summary>
   Public Sub New(ByVal DeviceName As String)
      Me.prn = New PrintDeviceClass
      Me.prn.SetDevice(DeviceName)
   End Sub

#End Region

   Public Enum DrawerPulseEnum As Integer
      A_50ms = 0
      B_100ms = 1
      C_150ms = 2
      D_200ms = 3
      E_250ms = 4
   End Enum

   Public Enum BarcodeStyleEnum As Integer
      Code128 = 0
   End Enum

   Public Enum HorizAlignmentEnum As Integer
      Left = 0
      Center = 1
      Right = 2
   End Enum

   ' ESC/POS control characters.
   Private Const ESC As String = ChrW(27)
   Private Const GS As String = ChrW(29)
   Private Const LF As String = ChrW(10)

   ''' <summary>
   ''' Kicks the drawer through the printer's drawer port (ESC p): pin 2, or pin 5 for a second
   ''' drawer, with the pulse on and off times in 2 ms units (A_50ms = 25 ... E_250ms = 125).
   ''' </summary>
   Public Sub OpenDrawer(ByVal Pulse As DrawerPulseEnum, ByVal SecondDrawer As Boolean)
      Dim pulseTime As Integer = (Pulse + 1) * 25
      Me.prn.PrintData(ESC & "p" & ChrW(If(SecondDrawer, 1, 0)) & ChrW(pulseTime) & ChrW(pulseTime))
   End Sub

   ''' <summary>
   ''' Prints the receipt image one line per ESC-separated part. With BoldTotal, a line whose first
   ''' 20 characters hold only "TOTAL" is printed bold and double width as TOTAL and its amount,
   ''' 20 wide characters that fill the 40-column line.
   ''' </summary>
   Public Sub Print(ByVal ReceiptImage As String, ByVal BoldTotal As Boolean)
      Dim data As New System.Text.StringBuilder()
      For Each sText As String In ReceiptImage.Split(Chr(27))
         If BoldTotal AndAlso sText.Length >= 20 AndAlso sText.Substring(0, 20).Trim().ToUpper() = "TOTAL" Then
            Dim total As String = sText.Substring(20).Trim()
            data.Append(ESC & "E" & ChrW(1) & GS & "!" & ChrW(&H10) & "TOTAL" & total.PadLeft(15) & LF & GS & "!" & ChrW(0) & ESC & "E" & ChrW(0))
         Else
            data.Append(sText & LF)
         End If
      Next
      Me.prn.PrintData(data.ToString())
   End Sub

   ''' <summary>
   ''' Prints a centred barcode (GS k) after a blank line, with its text below when ShowText is set.
   ''' Code128 is sent in code set B.
   ''' </summary>
   Public Sub PrintBarcode(ByVal BarcodeText As String, ByVal ShowText As Boolean, ByVal Style As BarcodeStyleEnum)
      Dim symbology As Integer = 73    ' Code128
      Dim barcode As String = "{B" & BarcodeText
      Me.prn.PrintData(LF & ESC & "a" & ChrW(HorizAlignmentEnum.Center) & GS & "h" & ChrW(80) & GS & "w" & ChrW(2) & _
                       GS & "H" & ChrW(If(ShowText, 2, 0)) & GS & "k" & ChrW(symbology) & ChrW(barcode.Length) & barcode & _
                       ESC & "a" & ChrW(HorizAlignmentEnum.Left))
   End Sub

   ''' <summary>
   ''' Feeds the paper past the cutter and cuts it (GS V 66).
   ''' </summary>
   Public Sub CutPaper()
      Me.prn.PrintData(GS & "V" & ChrW(66) & ChrW(0))
   End Sub

   ''' <summary>
   ''' Ends the current document on that device.
   ''' </summary>
   Public Sub EndPrint()
      Me.prn.EndDocument()
   End Sub

End Class
