Imports Arduino
Imports ASCOM.AstroFocus
Imports ASCOM.Utilities

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests share FocuserController's static fields, the Serial open-port set and the profile in
''' the registry, so they run one at a time and each sets the controller fields it checks.
''' </summary>
Public Class FocuserTests

  ''' <summary>
  ''' With DeviceType Focuser, this names the profile key Software\ASCOM\Focuser
  ''' Drivers\ASCOM.AstroFocus.Focuser under the current user.
  ''' </summary>
  Friend Const DriverId As String = "ASCOM.AstroFocus.Focuser"

  ''' <summary>
  ''' Reads a value of the driver's profile, or "none" when it has none.
  ''' </summary>
  Friend Shared Function Saved(ByVal name As String) As String
    Using P As New Profile() With {.DeviceType = "Focuser"}
      ' An empty name reads the key's default value, which Register fills with the driver's
      ' description.
      Return P.GetValue(DriverId, name, "", "none")
    End Using
  End Function

  Friend Shared Sub Save(ByVal name As String, ByVal value As String)
    Using P As New Profile() With {.DeviceType = "Focuser"}
      P.WriteValue(DriverId, name, value)
    End Using
  End Sub

  Friend Shared Function ConnectedFocuser() As Focuser
    ' COM3 is saved first; later tests open their own Serial on COM3 to learn whether the driver
    ' still holds it.
    Save("COM Port", "COM3")
    Dim F As New Focuser()
    F.Connected = True
    Return F
  End Function

  <Fact>
  Sub RegistrationListsTheDriverAndUnregistrationRemovesIt()
    ' Unregistering deletes the driver's whole key, so any saved port and MoveStep go with it.
    Focuser.RegisterASCOM(GetType(Focuser))
    Assert.Equal("AstroFocus Arduino Focuser", Saved(""))
    Focuser.UnregisterASCOM(GetType(Focuser))
    Assert.Equal("none", Saved(""))
  End Sub

  <Fact>
  Sub ConnectOpensTheSavedPortAndDisconnectClosesIt()
    Dim F As Focuser = ConnectedFocuser()
    Assert.True(F.Link)
    FocuserController.Position = 10
    Dim Second As New Focuser()
    Assert.Equal(10, F.Position)
    F.Link = False
    Assert.False(F.Connected)
    ' InvalidOperationException is what the Serial here throws for a port that is not open.
    Assert.Throws(Of InvalidOperationException)(Function() F.Position)
    ' A port that another program holds does not open, and the driver stays disconnected.
    Dim Other As New Serial With {.PortName = "COM3", .Connected = True}
    ' Other holds COM3 in the shared set of open ports, so opening it again throws
    ' UnauthorizedAccessException.
    Assert.Throws(Of UnauthorizedAccessException)(Sub() F.Connected = True)
    Assert.False(F.Connected)
    Other.Connected = False
    F.Connected = True
    Assert.True(F.Connected)
  End Sub

  <Fact>
  Sub AnEmptyPortLeavesTheDriverDisconnected()
    Save("COM Port", "")
    Dim F As New Focuser()
    F.Connected = True
    Assert.False(F.Connected)
  End Sub

  <Fact>
  Sub IdentityNamesTheDriverAndTheControllerFirmware()
    Dim F As Focuser = ConnectedFocuser()
    ' Changed after connecting, so the firmware in DriverInfo cannot have been fixed at connect
    ' time.
    FocuserController.Firmware = "2.7"
    Assert.Equal("AstroFocus Arduino Focuser", F.Description)
    Assert.Equal("AstroFocus ASCOM Driver", F.Name)
    Assert.Contains("Arduino Firmware 2.7", F.DriverInfo)
    Assert.Equal("1.0.0.0", F.DriverVersion)
    Assert.Equal(2S, F.InterfaceVersion)
    Assert.Empty(F.SupportedActions)
    Assert.True(F.Absolute)
  End Sub

  <Fact>
  Sub UnsupportedCallsReportThatTheyAreNotImplemented()
    Dim F As New Focuser()
    Assert.Equal("Action Focus is not supported by this driver",
                 Assert.Throws(Of ASCOM.ActionNotImplementedException)(Sub() F.Action("Focus", "")).Message)
    Assert.Throws(Of ASCOM.MethodNotImplementedException)(Sub() F.CommandBlind("0,0"))
    Assert.Throws(Of ASCOM.MethodNotImplementedException)(Sub() F.CommandBool("0,0"))
    Assert.Throws(Of ASCOM.MethodNotImplementedException)(Sub() F.CommandString("0,0"))
    Assert.Throws(Of ASCOM.MethodNotImplementedException)(Sub() F.Halt())
  End Sub

  <Fact>
  Sub MoveReturnsOnceTheFocuserIsThere()
    Dim F As Focuser = ConnectedFocuser()
    ' The controller clamps absolute moves ("1,N") to 0 through UpperLimit, so 1500 needs a limit
    ' above it.
    FocuserController.UpperLimit = 5000
    F.Move(1500)
    Assert.Equal(1500, F.Position)
    Assert.False(F.IsMoving)
    ' A controller that hangs ends the move with an error once its time is up, and its position
    ' is not read as 0.
    Dim Limit As Integer = Focuser.MoveTimeoutMs
    ' Shortened so the hang ends quickly; the Finally block restores it and Answering, which later
    ' tests share.
    Focuser.MoveTimeoutMs = 1000
    ' A silent controller leaves no reply line, so each ReceiveTerminated call on the Serial here
    ' waits ReceiveTimeoutMs and then throws TimeoutException.
    FocuserController.Answering = False
    Try
      Assert.Throws(Of TimeoutException)(Sub() F.Move(2000))
      Assert.False(F.IsMoving)
      Assert.Throws(Of ASCOM.DriverException)(Function() F.Position)
    Finally
      FocuserController.Answering = True
      Focuser.MoveTimeoutMs = Limit
    End Try
  End Sub

  <Fact>
  Sub MaxStepIsTheControllerUpperLimit()
    Dim F As Focuser = ConnectedFocuser()
    FocuserController.UpperLimit = 4321
    Assert.Equal(4321, F.MaxStep)
    Assert.Equal(32767, F.MaxIncrement)
  End Sub

  <Fact>
  Sub StepSizeIsInMicronsAndZeroIsNotImplemented()
    Dim F As Focuser = ConnectedFocuser()
    ' Setting 8 is the step size in hundredths of a micron: 450 gives 4.5 microns.
    FocuserController.Settings(8) = 450
    Assert.Equal(4.5, F.StepSize)
    FocuserController.Settings(8) = 0
    Assert.Throws(Of ASCOM.PropertyNotImplementedException)(Function() F.StepSize)
  End Sub

  <Fact>
  Sub TempCompTurnsOnAndOffWhereTheSensorIsFitted()
    Dim F As Focuser = ConnectedFocuser()
    ' TempComp is controller command 7: 1 turns it on, 0 turns it off and 2 reads back T or F.
    F.TempComp = True
    Assert.True(F.TempComp)
    F.TempComp = False
    Assert.False(F.TempComp)
    FocuserController.HasSensor = True
    Assert.True(F.TempCompAvailable)
    FocuserController.HasSensor = False
    Assert.False(F.TempCompAvailable)
  End Sub

  <Fact>
  Sub TemperatureNeedsTheSensor()
    Dim F As Focuser = ConnectedFocuser()
    FocuserController.HasSensor = True
    FocuserController.SensorReading = -3.25
    Assert.Equal(-3.25, F.Temperature)
    FocuserController.HasSensor = False
    Assert.Throws(Of ASCOM.PropertyNotImplementedException)(Function() F.Temperature)
  End Sub

  <Fact>
  Sub DisposeClosesThePort()
    Dim F As Focuser = ConnectedFocuser()
    F.Dispose()
    ' No assert is needed: had Dispose left COM3 open, opening Other would throw
    ' UnauthorizedAccessException and fail the test.
    Dim Other As New Serial With {.PortName = "COM3", .Connected = True}
    Other.Connected = False
  End Sub

End Class
