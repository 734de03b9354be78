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

   ''' <summary>
   ''' Ends the current document on that device.
   ''' </summary>
   Public Sub EndPrint()
      Me.prn.EndDocument()
   End Sub

End Class
