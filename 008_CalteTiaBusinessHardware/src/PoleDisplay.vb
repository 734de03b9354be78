' Talks to a two-line customer pole display over a serial port, turning clear and line-positioning
' requests into the byte sequences of the selected command set. Settings live in private fields
' and are copied onto the SerialPort only by OpenPort. QuickUpdate is the usual entry point: it
' opens the port, calls Clear, UpdateLine1 and UpdateLine2, then closes the port and caches the
' lines. Command bytes go out as hex text through WriteHexData and HexToByte, while display text
' goes through WriteData, which cuts it to MaxLineCharacters. The remaining helpers parse setting
' strings into enum values and fill ComboBoxes for a settings screen.
Imports System.IO.Ports
Imports System.Text
Imports System.Windows.Forms

Public Class PoleDisplay

#Region " Enumeration Declarations "

    Public Enum CommandSetEnum
        LD220
        EPSON
        UTC_Standard
        UTC_Enhance
        AEDEX
        ADM788
        DSP800
        CD5220
        EMAX
        LOGIC
    End Enum

#End Region

#Region " Delegate Declarations "

    Public Delegate Sub DataReceivedEventHandler(ByVal bytesReceived As String)

#End Region

#Region " Event Declarations "

    ''' <summary>
    ''' Raised from the port's DataReceived handler with everything ReadExisting returned.
    ''' SerialPort raises that event on a worker thread, so handlers that touch controls must
    ''' marshal back to the UI thread.
    ''' </summary>
    Public Event DataReceived As DataReceivedEventHandler

#End Region

#Region " Private Variable Declarations "

    Private _port As New SerialPort()
    Private _errorMessage As String
    Private _portName As String = "COM1"
    Private _baudRate As Integer = 9600
    Private _parity As Parity = IO.Ports.Parity.None
    Private _dataBits As Integer = 8
    Private _stopBits As StopBits = IO.Ports.StopBits.One

    ''' <summary>
    ''' Selects which branch Clear, UpdateLine1 and UpdateLine2 take; EPSON is both the default and
    ''' the fallback of SetCommandSet.
    ''' </summary>
    Private _commandSet As CommandSetEnum = CommandSetEnum.EPSON

    ''' <summary>
    ''' _line1 and _line2 hold the text last sent successfully; QuickUpdate compares against them to
    ''' skip writes when nothing changed.
    ''' </summary>
    Private _line1 As String
    Private _line2 As String
    ''' <summary>
    ''' Maximum number of characters WriteData sends per call; longer text is cut, not wrapped.
    ''' </summary>
    Private _maxLength As Integer = 20
    Private _lastUpdate As Date

#End Region

#Region " Public Property Declarations "

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Property PortName() As String
        Get
            Return _portName
        End Get
        Set(ByVal value As String)
            _portName = value
        End Set
    End Property

    Public Property BaudRate() As Integer
        Get
            Return _baudRate
        End Get
        Set(ByVal value As Integer)
            _baudRate = value
        End Set
    End Property

    Public Property Parity() As Parity
        Get
            Return _parity
        End Get
        Set(ByVal value As Parity)
            _parity = value
        End Set
    End Property

    Public Property DataBits() As Integer
        Get
            Return _dataBits
        End Get
        Set(ByVal value As Integer)
            ' Only 5 through 8 are accepted here; the five-argument constructor assigns _dataBits
            ' directly and skips this check.
            If value >= 5 AndAlso value <= 8 Then
                _dataBits = value
            Else
                Throw New Exception("Value must be between 5 and 8")
            End If
        End Set
    End Property

    Public Property StopBits() As StopBits
        Get
            Return _stopBits
        End Get
        Set(ByVal value As StopBits)
            _stopBits = value
        End Set
    End Property

    Public Property CommandSet() As CommandSetEnum
        Get
            Return _commandSet
        End Get
        Set(ByVal value As CommandSetEnum)
            _commandSet = value
        End Set
    End Property

    Public Property Line1() As String
        Get
            Return _line1
        End Get
        Set(ByVal value As String)
            _line1 = value
        End Set
    End Property

    Public Property Line2() As String
        Get
            Return _line2
        End Get
        Set(ByVal value As String)
            _line2 = value
        End Set
    End Property

    Public Property MaxLineCharacters() As Integer
        Get
            Return _maxLength
        End Get
        Set(ByVal value As Integer)
            _maxLength = value
        End Set
    End Property

    Public ReadOnly Property LastUpdate() As Date
        Get
            Return _lastUpdate
        End Get
    End Property

#End Region

#Region " Constructor Declarations "

    ''' <summary>
    ''' Parity and stop bits arrive as names and are parsed case-insensitively, falling back to None
    ''' and One when a name is not recognised. Nothing is opened here; the values reach the port
    ''' only in OpenPort.
    ''' </summary>
    Public Sub New(ByVal portName As String, ByVal baudRate As Integer, ByVal parity As String, ByVal dataBits As Integer, ByVal stopBits As String)
        _portName = portName
        _baudRate = baudRate
        _parity = SetParity(parity)
        _stopBits = SetStopBits(stopBits)
        _dataBits = dataBits

        AddHandler _port.DataReceived, AddressOf Me.comPort_DataReceived
    End Sub

    Public Sub New()
        AddHandler _port.DataReceived, AddressOf Me.comPort_DataReceived
    End Sub

#End Region

#Region " Public Function Declarations "

    ''' <summary>
    ''' Closes any open port first so the new settings can be applied, then copies every field onto
    ''' the SerialPort before opening it. Any exception, such as a missing or busy port, is stored
    ''' in ErrorMessage and returns False.
    ''' </summary>
    Public Function OpenPort() As Boolean

        Try

            If _port.IsOpen Then
                _port.Close()
            End If

            _port.PortName = _portName
            _port.BaudRate = _baudRate
            _port.Parity = _parity
            _port.DataBits = _dataBits
            _port.StopBits = _stopBits
            _port.Open()

            Return True

        Catch ex As Exception
            _errorMessage = ex.Message
            Return False
        End Try

    End Function

    Public Sub ClosePort()
        If _port.IsOpen Then
            _port.Close()
        End If
    End Sub

    Public Sub WriteData(ByVal text As String)

        If text IsNot Nothing Then
            ' If the port is closed it is reopened with whatever settings the SerialPort already
            ' holds, and those are only refreshed by OpenPort.
            If Not _port.IsOpen Then : _port.Open() : End If
            ' Text longer than MaxLineCharacters is truncated: with the default of 20, a
            ' 25-character string sends only its first 20 characters.
            _port.Write(text.Substring(0, If(text.Length > _maxLength, _maxLength, text.Length)))
        End If

    End Sub

    Public Sub WriteHexData(ByVal text As String)

        If text IsNot Nothing Then
            If Not _port.IsOpen Then : _port.Open() : End If
            ' HexToByte returns Nothing for an odd number of digits, and in that case nothing is
            ' written.
            Dim bytes() As Byte = HexToByte(text)
            If bytes IsNot Nothing Then
                _port.Write(bytes, 0, bytes.Length)
            End If
        End If

    End Sub

    Private Sub comPort_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)
        RaiseEvent DataReceived(_port.ReadExisting)
    End Sub

#End Region

#Region " Public Static Function Declarations "

    ''' <summary>
    ''' Enum.Parse ignores case and also accepts a numeric string, so "epson" and "1" both give
    ''' EPSON. Anything it rejects, including Nothing, falls back to EPSON.
    ''' </summary>
    Public Function SetCommandSet(ByVal value As String) As CommandSetEnum

        Dim returnValue As New CommandSetEnum()

        Try
            returnValue = CInt([Enum].Parse(GetType(CommandSetEnum), value, True))
            Return returnValue
        Catch ex As Exception
            Return CommandSetEnum.EPSON
        End Try

    End Function

    ''' <summary>
    ''' Same pattern for Parity: "even" parses to Parity.Even, and an unknown name falls back to
    ''' Parity.None.
    ''' </summary>
    Public Function SetParity(ByVal value As String) As Parity

        Dim returnValue As New Parity()

        Try
            returnValue = CInt([Enum].Parse(GetType(Parity), value, True))
            Return returnValue
        Catch ex As Exception
            Return IO.Ports.Parity.None
        End Try

    End Function

    ''' <summary>
    ''' Same pattern for StopBits, falling back to StopBits.One.
    ''' </summary>
    Public Function SetStopBits(ByVal value As String) As StopBits

        Dim returnValue As New StopBits()

        Try
            returnValue = CInt([Enum].Parse(GetType(StopBits), value, True))
            Return returnValue
        Catch ex As Exception
            Return IO.Ports.StopBits.One
        End Try

    End Function

    ''' <summary>
    ''' Spaces are removed first, so digits written in spaced pairs or run together give the same
    ''' bytes, and each pair of digits is read as base 16. For example, "1F 01" becomes two bytes,
    ''' 0x1F and 0x01. An odd digit count returns Nothing, and a non-hex pair makes Convert.ToByte
    ''' throw.
    ''' </summary>
    Private Function HexToByte(ByVal text As String) As Byte()

        Dim cleanText As String = text.Replace(" ", "")

        If cleanText.Length Mod 2 = 0 Then
            ' The length is even here, so the divisions by 2 are exact; for example, four digits
            ' give a two-byte array filled at indices 0 and 1.
            Dim textBytes(cleanText.Length / 2 - 1) As Byte

            For i As Integer = 0 To cleanText.Length - 1 Step 2
                textBytes(i / 2) = Convert.ToByte(cleanText.Substring(i, 2), 16)
            Next

            Return textBytes
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Each byte becomes two uppercase hex digits followed by a space, so 10 becomes "0A " and the
    ''' result always ends with a space when any bytes are given.
    ''' </summary>
    Private Function ByteToHex(ByVal textBytes() As Byte) As String

        Dim text As New StringBuilder(textBytes.Length * 3)
        For Each textByte As Byte In textBytes
            text.Append(Convert.ToString(textByte, 16).PadLeft(2, "0"c).PadRight(3, " "c))
        Next
        Return text.ToString().ToUpper()

    End Function

    ''' <summary>
    ''' Lists the framework's Parity names, which SetParity can parse back.
    ''' </summary>
    Public Sub LoadParityValues(ByVal obj As ComboBox)

        For Each sName As String In [Enum].GetNames(GetType(System.IO.Ports.Parity))
            obj.Items.Add(sName)
        Next

    End Sub

    Public Sub LoadStopBitValues(ByVal obj As ComboBox)

        For Each sName As String In [Enum].GetNames(GetType(System.IO.Ports.StopBits))
            obj.Items.Add(sName)
        Next

    End Sub

    ''' <summary>
    ''' Lists only the serial ports the system reports at the moment of the call.
    ''' </summary>
    Public Sub LoadPortNameValues(ByVal obj As ComboBox)

        For Each sName As String In System.IO.Ports.SerialPort.GetPortNames()
            obj.Items.Add(sName)
        Next

    End Sub

    ''' <summary>
    ''' Writes the selected command set's clear sequence, and each write reopens the port if it is
    ''' closed. For UTC_Enhance and AEDEX the display is blanked by selecting each line and writing
    ''' 20 spaces, which WriteData cuts further if MaxLineCharacters is below 20.
    ''' </summary>
    Public Sub Clear()

        Select Case _commandSet
            Case CommandSetEnum.LD220
                WriteHexData("1B 40")           'CLear Display
                WriteHexData("1B 45 58 34")     'Power Saving Mode
            Case CommandSetEnum.EPSON
                WriteHexData("1B 40") 'Clear Display
                WriteHexData("0C") 'Clear Display
                WriteHexData("1F 01") 'Power Saving Mode
            Case CommandSetEnum.UTC_Standard
                WriteHexData("14") 'Enable Display
                WriteHexData("1F") 'Clear Display
                WriteHexData("11") 'Power Saving Mode
            Case CommandSetEnum.UTC_Enhance
                WriteHexData("1B 75 41") 'Enable Display 
                WriteData(Strings.StrDup(20, " ")) 'Clear Display
                WriteHexData("1B 75 42") 'Enable Display 
                WriteData(Strings.StrDup(20, " ")) 'Clear Display
            Case CommandSetEnum.AEDEX
                WriteHexData("21 23 31") 'Enable Display
                WriteData(Strings.StrDup(20, " ")) 'Clear Display
                WriteHexData("21 23 32") 'Enable Display
                WriteData(Strings.StrDup(20, " ")) 'Clear Display
            Case CommandSetEnum.ADM788
                WriteHexData("0C") 'Clear Display
            Case CommandSetEnum.DSP800
                WriteHexData("04 01 25 17") 'Clear Display, Power Saving Mode
                WriteHexData("04 01 43 31 58 17") 'Underline Off
            Case CommandSetEnum.CD5220
                WriteHexData("1B 40") 'Clear Display
                WriteHexData("0C") 'Clear Display
                WriteHexData("1B 11")
            Case CommandSetEnum.EMAX
                WriteHexData("1B 40") 'Clear Display
                WriteHexData("0C") 'Clear Display
                WriteHexData("1B 11")
            Case CommandSetEnum.LOGIC
                WriteHexData("1F") 'Clear Display
        End Select

    End Sub

    Public Sub Update()
        QuickUpdate(_line1, _line2)
    End Sub

    ''' <summary>
    ''' Does nothing when PortName is "None" or when both lines match the last ones sent; Nothing
    ''' and an empty string compare equal under the VB string operator. The cache and LastUpdate
    ''' change only after the port has opened, so a failed open leaves them untouched and the next
    ''' call tries again.
    ''' </summary>
    Public Sub QuickUpdate(ByVal line1 As String, ByVal line2 As String)

        If PortName <> "None" Then
            If line1 <> _line1 OrElse line2 <> _line2 Then
                If OpenPort() Then
                    Clear()
                    UpdateLine1(line1)
                    UpdateLine2(line2)
                    ClosePort()
                    _line1 = line1
                    _line2 = line2
                    _lastUpdate = Now
                End If
            End If
        End If

    End Sub

    Public Sub UpdateLine1(ByVal text As String)

        Select Case _commandSet
            Case CommandSetEnum.LD220 : WriteHexData("1B 43 55 01")
            Case CommandSetEnum.EPSON : WriteHexData("1F 24 01 01")
            Case CommandSetEnum.UTC_Standard : WriteHexData("10 00")
            Case CommandSetEnum.UTC_Enhance : WriteHexData("1B 75 41")
            Case CommandSetEnum.AEDEX : WriteHexData("21 23 31")
            Case CommandSetEnum.ADM788 : WriteHexData("0E") 'Move to Position 14
            Case CommandSetEnum.DSP800 : WriteHexData("04 01 50 31 17") 'Move to Position 1
            Case CommandSetEnum.CD5220 : WriteHexData("1B 6C 01 01")
            Case CommandSetEnum.EMAX : WriteHexData("0B") : WriteHexData("0D")
            Case CommandSetEnum.LOGIC : WriteHexData("10 00")
        End Select

        WriteData(text)

    End Sub

    Public Sub UpdateLine2(ByVal text As String)

        Select Case _commandSet
            Case CommandSetEnum.LD220 : WriteHexData("1B 43 44 01")
            Case CommandSetEnum.EPSON : WriteHexData("1F 24 01 02")
            Case CommandSetEnum.UTC_Standard
            Case CommandSetEnum.UTC_Enhance : WriteHexData("1B 75 42")
            Case CommandSetEnum.AEDEX : WriteHexData("21 23 32")
            Case CommandSetEnum.ADM788 : WriteHexData("0F") 'This Displays start of next line(Line 2)
            Case CommandSetEnum.DSP800 : WriteHexData("04 01 50 45 17") 'Underline Off, Move to Position 21
            Case CommandSetEnum.CD5220 : WriteHexData("1B 6C 01 02")
            Case CommandSetEnum.EMAX : WriteHexData("1B 5B 4B") : WriteHexData("0D")
            Case CommandSetEnum.LOGIC : WriteHexData("10 14")
        End Select

        WriteData(text)

    End Sub

    ''' <summary>
    ''' Underscores are shown as spaces, so UTC_Enhance appears as "UTC Enhance", while the raw name
    ''' is kept as the second argument for SetCommandSet to parse.
    ''' </summary>
    Public Sub LoadCommandSetValues(ByVal obj As ComboBox)

        For Each sName As String In [Enum].GetNames(GetType(CommandSetEnum))
            obj.Items.Add(New ComboBoxItem(sName.Replace("_", " "), sName))
        Next

    End Sub

#End Region

End Class
