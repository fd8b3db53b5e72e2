' Stand-in for the ASCOM Platform's focuser interface: the members that the driver implements.
Namespace ASCOM.DeviceInterface

  Public Interface IFocuserV2
    Sub SetupDialog()
    ReadOnly Property SupportedActions As ArrayList
    Function Action(ActionName As String, ActionParameters As String) As String
    Sub CommandBlind(Command As String, Optional Raw As Boolean = False)
    Function CommandBool(Command As String, Optional Raw As Boolean = False) As Boolean
    Function CommandString(Command As String, Optional Raw As Boolean = False) As String
    Property Connected As Boolean
    ReadOnly Property Description As String
    ReadOnly Property DriverInfo As String
    ReadOnly Property DriverVersion As String
    ReadOnly Property InterfaceVersion As Short
    ReadOnly Property Name As String
    Sub Dispose()
    ReadOnly Property Absolute As Boolean
    Sub Halt()
    ReadOnly Property IsMoving As Boolean
    Property Link As Boolean
    ReadOnly Property MaxIncrement As Integer
    ReadOnly Property MaxStep As Integer
    Sub Move(Position As Integer)
    ReadOnly Property Position As Integer
    ReadOnly Property StepSize As Double
    Property TempComp As Boolean
    ReadOnly Property TempCompAvailable As Boolean
    ReadOnly Property Temperature As Double
  End Interface

End Namespace
