Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities
Imports ASCOM
Imports System.Runtime.InteropServices


''' <summary>
''' COM class id the Chooser and clients use to create the driver; changing it orphans existing
''' registrations.
''' </summary>
<Guid("1598255a-8e93-4532-b575-b7298abda3fc")>
<ClassInterface(ClassInterfaceType.None)>
Public Class Focuser
    Implements IFocuserV2

    ' Driver ID and descriptive string that shows in the Chooser
    Friend Shared DriverID As String = "ASCOM.AstroFocus.Focuser"
    Private Shared DriverDescription As String = "AstroFocus Arduino Focuser"

    Friend Shared ComPortProfileName As String = "COM Port" 'Constants used for Profile persistence
    Friend Shared ComPortDefault As String = "COM1"
    Friend Shared MoveStepProfileName As String = "MoveStep"
    Friend Shared MoveStepDefault As String = "1"

    Friend Shared ComPort As String 'Variables to hold the currrent device configuration
    Friend Shared MoveStep As String
    Dim ArduinoConnected As Boolean

    Friend Shared AscomUtil As ASCOM.Utilities.Util
    Private AstroFocusIsMoving As Boolean = False
    Friend Shared AscomSerial As Serial
    ' Longest wait for the end of a move: 15 minutes, more than a full travel takes at the
    ' controller's default pulse and pause.
    Friend Shared MoveTimeoutMs As Integer = 900000

    ''' <summary>
    ''' The serial and utility objects are Shared by every instance. Each new Focuser replaces the
    ''' utility object; the serial object is made once, so an open port is never replaced.
    ''' </summary>
    Public Sub New()
        ReadProfile()
        ArduinoConnected = False
        AscomUtil = New Utilities.Util()
        If AscomSerial Is Nothing Then AscomSerial = New Serial
        ' This timeout applies to every single read of a reply line.
        AscomSerial.ReceiveTimeoutMs = 500
    End Sub

#Region "ICommon Implementation"

    Public Sub SetupDialog() Implements IFocuserV2.SetupDialog
        ' Show the setup dialog in the correct state and with support controls etc. disabled according to current connection state
        If IsConnected Then
            Using F As FormSetup = New FormSetup
                F.ShowDialog()
                WriteProfile()
            End Using
        Else
            Using F As SetupDialogForm = New SetupDialogForm()
                If F.ShowDialog() = DialogResult.OK Then WriteProfile()
            End Using
        End If
    End Sub

    Public ReadOnly Property SupportedActions() As System.Collections.ArrayList Implements IFocuserV2.SupportedActions
        Get
            Return New ArrayList()
        End Get
    End Property

    Public Function Action(ActionName As String, ActionParameters As String) As String Implements IFocuserV2.Action
        Throw New ActionNotImplementedException("Action " & ActionName & " is not supported by this driver")
    End Function

    Public Sub CommandBlind(Command As String, Optional Raw As Boolean = False) Implements IFocuserV2.CommandBlind
        Throw New MethodNotImplementedException("CommandBlind")
    End Sub

    Public Function CommandBool(Command As String, Optional Raw As Boolean = False) As Boolean Implements IFocuserV2.CommandBool
        Throw New MethodNotImplementedException("CommandBool")
    End Function

    Public Function CommandString(Command As String, Optional Raw As Boolean = False) As String Implements IFocuserV2.CommandString
        Throw New MethodNotImplementedException("CommandString")
    End Function

    Public Property Connected() As Boolean Implements IFocuserV2.Connected
        Get
            Return IsConnected
        End Get
        Set(value As Boolean)
            ' Setting the current state again does nothing, so the port is never reopened or
            ' closed twice.
            If value = IsConnected Then Exit Property
            If value = True Then
                ' With no port configured the request is ignored and the driver stays
                ' disconnected without an error.
                If ComPort = "" Then Exit Property
                AscomSerial.PortName = ComPort
                ' DTR stays disabled when the port opens.
                AscomSerial.DTREnable = False
                AscomSerial.Connected = True
                ' Only a port that opened counts as connected.
                ArduinoConnected = True
                ' Drop any bytes that arrived while the port was opening before the first
                ' command is sent.
                AscomSerial.ClearBuffers()
            Else
                ArduinoConnected = False
                AscomSerial.Connected = False
            End If
        End Set
    End Property

    Public ReadOnly Property Description As String Implements IFocuserV2.Description
        Get
            Return DriverDescription
        End Get
    End Property

    Public ReadOnly Property DriverInfo As String Implements IFocuserV2.DriverInfo
        Get
            ' Queries the firmware over serial, so this needs an open connection to return a
            ' real version.
            Dim sVer As String = Arduino("9,0")
            Return "Copyright 2015-2017 by Paolo Verdi" & vbNewLine & vbNewLine & "Arduino Firmware " & sVer & vbNewLine & "Copyright 2015-2017 by Paolo Verdi & Luca Bianchi"
        End Get
    End Property

    Public ReadOnly Property DriverVersion() As String Implements IFocuserV2.DriverVersion
        Get
            Return My.Application.Info.Version.ToString
        End Get
    End Property

    Public ReadOnly Property InterfaceVersion() As Short Implements IFocuserV2.InterfaceVersion
        Get
            Return 2
        End Get
    End Property

    Public ReadOnly Property Name As String Implements IFocuserV2.Name
        Get
            Return "AstroFocus ASCOM Driver"
        End Get
    End Property

    Public Sub Dispose() Implements IFocuserV2.Dispose
        ' A connected driver closes its port, so the port is free again.
        Connected = False
        AscomUtil.Dispose()
        AscomUtil = Nothing
    End Sub

#End Region

#Region "IFocuser Implementation"
    Public ReadOnly Property Absolute As Boolean Implements IFocuserV2.Absolute
        Get
            Return True ' This is an absolute focuser
        End Get
    End Property

    Public Sub Halt() Implements IFocuserV2.Halt
        Throw New ASCOM.MethodNotImplementedException("Halt")
    End Sub

    Public ReadOnly Property IsMoving As Boolean Implements IFocuserV2.IsMoving
        Get
            Return AstroFocusIsMoving
        End Get
    End Property

    ''' <summary>
    ''' Link only mirrors Connected.
    ''' </summary>
    Public Property Link As Boolean Implements IFocuserV2.Link
        Get
            Return Connected
        End Get
        Set(value As Boolean)
            Connected = value
        End Set
    End Property

    Public ReadOnly Property MaxIncrement As Integer Implements IFocuserV2.MaxIncrement
        Get
            ' Fixed limit for a single move, not taken from the device's MaxStep.
            Return 32767
        End Get
    End Property

    Public ReadOnly Property MaxStep As Integer Implements IFocuserV2.MaxStep
        Get
            Dim sAns As String
            sAns = Arduino("4,0")
            ' Val takes the leading number and ignores trailing CR LF; CInt then rounds any
            ' fraction.
            Return CInt(Val(sAns))
        End Get
    End Property

    Public Sub Move(Position As Integer) Implements IFocuserV2.Move
        Dim sAns As String
        AscomSerial.ClearBuffers()
        ' IsMoving is true only while this call is blocked waiting for the reply, because Move
        ' does not return until then.
        AstroFocusIsMoving = True
        ' The position is sent as decimal text, e.g. Move(1500) transmits "1,1500" and LF.
        AscomSerial.Transmit("1," & Position & vbLf)
        sAns = ""
        ' Read timeouts are swallowed until MoveTimeoutMs has passed, so this keeps waiting
        ' across many 500 ms reads while the focuser travels; Move returns after the exact line
        ' "OK" followed by CR LF, and throws on a later timeout or any other read error.
        Dim Deadline As Date = Now.AddMilliseconds(MoveTimeoutMs)
        Try
            Do
                Try
                    sAns = AscomSerial.ReceiveTerminated(vbLf)
                Catch ex As TimeoutException When Now < Deadline
                End Try
            Loop While sAns <> "OK" & vbCrLf
        Finally
            AstroFocusIsMoving = False
        End Try
    End Sub

    Public ReadOnly Property Position As Integer Implements IFocuserV2.Position
        Get
            Dim sAns As String
            sAns = Arduino("0,0")
            Return CInt(Val(sAns))
        End Get
    End Property

    Public ReadOnly Property StepSize As Double Implements IFocuserV2.StepSize
        Get
            Dim sAns As String
            Dim dRet As Double
            Dim dStep As Double
            sAns = Arduino("8,0")
            dStep = Val(sAns)
            ' The reply is in hundredths, e.g. "450" gives 4.5; a zero or unparseable reply
            ' reports StepSize as not implemented.
            dRet = dStep / 100
            If dRet = 0 Then
                Throw New ASCOM.PropertyNotImplementedException("StepSize", False)
            End If
            Return dRet
        End Get
    End Property

    Public Property TempComp As Boolean Implements IFocuserV2.TempComp
        Get
            Dim sAns As String
            sAns = Arduino("7,2")
            ' Only the first character is tested; a reply starting with "T" means enabled.
            Return Left(sAns, 1) = "T"
        End Get
        Set(value As Boolean)
            If value Then
                Arduino("7,1")
            Else
                Arduino("7,0")
            End If
        End Set
    End Property

    Public ReadOnly Property TempCompAvailable As Boolean Implements IFocuserV2.TempCompAvailable
        Get
            Dim sAns As String
            sAns = Arduino("5,0")
            Return Left(sAns, 1) = "T"
        End Get
    End Property

    Public ReadOnly Property Temperature As Double Implements IFocuserV2.Temperature
        Get
            Dim sAns As String
            ' Temperature is read only after the availability query; only a reply starting
            ' with "F" rejects the call.
            If Left(Arduino("5,0"), 1) = "F" Then Throw New PropertyNotImplementedException("Temperature", False)
            sAns = Arduino("5,1")
            Return Val(sAns)
        End Get
    End Property
#End Region

#Region "Private properties and methods"
    ' here are some useful properties and methods that can be used as required
    ' to help with driver development

    Private Function Arduino(ByVal Command As String) As String
        Dim sAns As String
        ' Discard any unread bytes first so a late reply to an earlier command is not taken as
        ' the answer to this one.
        AscomSerial.ClearBuffers()
        AscomSerial.Transmit(Command & vbLf)
        ' A reply that does not come within the 500 ms timeout, or a failed read, is reported to
        ' the caller, so no property returns a value the controller did not send.
        Try
            sAns = AscomSerial.ReceiveTerminated(vbLf)
        Catch ex As Exception
            Throw New ASCOM.DriverException("No reply from the focuser to " & Command & ".", ex)
        End Try
        Return sAns
    End Function

#Region "ASCOM Registration"

    ' Register or unregister driver for ASCOM. This is harmless if already
    ' registered or unregistered. 
    '
    Private Shared Sub RegUnregASCOM(ByVal bRegister As Boolean)
        ' DeviceType must be "Focuser" here and in ReadProfile and WriteProfile so all use the
        ' same profile area.
        Using P As New Profile() With {.DeviceType = "Focuser"}
            If bRegister Then
                P.Register(DriverID, DriverDescription)
            Else
                P.Unregister(DriverID)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Run by COM registration so the driver appears in the Chooser; unregistration removes it.
    ''' </summary>
    <ComRegisterFunction()> _
    Public Shared Sub RegisterASCOM(ByVal T As Type)
        RegUnregASCOM(True)
    End Sub

    <ComUnregisterFunction()> _
    Public Shared Sub UnregisterASCOM(ByVal T As Type)
        RegUnregASCOM(False)
    End Sub

#End Region

    ''' <summary>
    ''' Returns true if the hardware is connected
    ''' </summary>
    ''' <value><c>true</c> if connected to the hardware; otherwise, <c>false</c>.</value>
    Private ReadOnly Property IsConnected As Boolean
        Get
            Return ArduinoConnected
        End Get
    End Property

    Private Sub CheckConnected(ByVal message As String)
        If Not IsConnected Then
            Throw New ASCOM.NotConnectedException(message)
        End If
    End Sub

    ''' <summary>
    ''' Read the Settings
    ''' </summary>
    ''' 
    Friend Sub ReadProfile()
        Using P As New Profile()
            P.DeviceType = "Focuser"
            ' The default is used when no value has been saved under this driver id yet.
            ComPort = P.GetValue(DriverID, ComPortProfileName, String.Empty, ComPortDefault)
            MoveStep = P.GetValue(DriverID, MoveStepProfileName, String.Empty, MoveStepDefault)
        End Using
    End Sub

    Friend Sub WriteProfile()
        Using P As New Profile()
            P.DeviceType = "Focuser"
            P.WriteValue(DriverID, ComPortProfileName, ComPort)
            P.WriteValue(DriverID, MoveStepProfileName, MoveStep)
        End Using
    End Sub

#End Region


End Class
