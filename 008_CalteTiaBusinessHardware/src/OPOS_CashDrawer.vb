Imports OposCashDrawer_1_8_Lib
Class OPOS_CashDrawer
   Implements IDisposable

   Private OPOSCashDrawer1 As OPOSCashDrawer
   Private _errorMessage As String
   Public ReadOnly Property ErrorMessage() As String
      Get
         Return _errorMessage
      End Get
   End Property
   Public Sub New(ByVal DeviceName As String)
      Me.OPOSCashDrawer1 = New OposCashDrawer_1_8_Lib.OPOSCashDrawerClass

      ''' The OPOS protocol for setting up a furniture device is:
      ''' 1) Open the device. 
      ''' 2) Claim Ownership of the opened device. 
      ''' 3) Eable the device.
      With Me.OPOSCashDrawer1
         ''' Open the drawer
         .Open(DeviceName)
         ''' Check that the open has succeeded
         If .ResultCode <> 0 Then
            ' Each failure stores its reason and returns early, so callers must check
            ' ErrorMessage, which stays Nothing on success.
            Me._errorMessage = "Unable to connect to the cash drawer."
            Exit Sub
         End If

         ''' Same thing with the Claim Ownership.
         .ClaimDevice(1000)
         ' The claim waits up to 1000 ms; on failure the device is closed so no open handle is
         ' left behind.
         If .ResultCode <> 0 Then
            Me._errorMessage = "Unable to claim control of the cash drawer."
            .Close()
            Exit Sub
         End If
         ''' Enable the cash drawer. OPOS defaults to the device be being disabled. Control of a device must be released 
         ''' (or the drawer disabled) before exiting your application.
         .DeviceEnabled = True
      End With
   End Sub

   Public Sub OpenCashDrawer()
      ''' The opend method tells the physical device to fire the solnoid.
      ''' Call RELEASE DEVICE when finished
      Me.OPOSCashDrawer1.OpenDrawer()
      ''' Use WAIT FOR DRAWER CLOSE to wait for the drawer to be closed.
      If Me.OPOSCashDrawer1.CapStatus Then
         ' Only when the device reports drawer status: wait 5000 ms, then beep at 1000 Hz for 100
         ' ms every 1000 ms until the drawer closes.
         Me.OPOSCashDrawer1.WaitForDrawerClose(5000, 1000, 100, 1000)
      End If
   End Sub

#Region " IDisposable Support "
   'To detect redundant calls, IDisposable
   Private disposedValue As Boolean = False
   'IDisposable
   Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not Me.disposedValue Then
         ''' When closing here we clean up after ourselves.
         With Me.OPOSCashDrawer1
            ' Teardown reverses setup: disable, release the claim, then close.
            .DeviceEnabled = False
            .ReleaseDevice()
            .Close()
         End With
      End If
      ' Once set, later Dispose calls skip the device entirely, so only the first one touches it.
      Me.disposedValue = True
   End Sub

   ' This code added by Visual Basic to correctly implement the disposable pattern.
   Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub

#End Region

End Class
