' Stand-in for the Arduino focuser controller, a device that cannot be had here. It answers the
' controller's serial protocol ("C,P" and LF in, one line ending CR LF out) from its own state in
' memory, which is kept for the life of the process across reconnections.
Namespace Arduino

  Public Class FocuserController

    Public Shared Position As Integer = 0
    Public Shared UpperLimit As Integer = 10000
    Public Shared TempComp As Boolean = False
    ' Tests may change the reading or take the sensor away.
    Public Shared HasSensor As Boolean = True
    Public Shared SensorReading As Double = 12.5
    Public Shared Firmware As String = "1.0"
    ' Tests may make the controller hang: it then neither carries out nor answers a command.
    Public Shared Answering As Boolean = True
    ' Values that "C,0" reads and "C,N" sets: coefficient (6), step size in hundredths of a
    ' micron (8), power (10), pulse (11), pause (12) and stepper mode (13).
    Public Shared ReadOnly Settings As New Dictionary(Of Integer, Integer) From {
      {6, 0}, {8, 250}, {10, 127}, {11, 10}, {12, 1}, {13, 3}}

    ''' <summary>
    ''' Carries out one command line and returns its answer, without the CR LF; Nothing while it
    ''' hangs.
    ''' </summary>
    Public Shared Function Answer(ByVal command As String) As String
      If Not Answering Then Return Nothing
      Dim parts() As String = command.Trim().Split(","c)
      Dim code As Integer = CInt(parts(0))
      Dim value As Integer = CInt(parts(1))
      Select Case code
        Case 0
          Return Position.ToString()
        Case 1
          Position = Math.Max(0, Math.Min(value, UpperLimit))
        Case 2
          Position = Math.Max(0, Math.Min(Position + value, UpperLimit))
        Case 3
          Position = value
        Case 4
          If value = 0 Then Return UpperLimit.ToString()
          UpperLimit = If(value = 1, Position, value)
        Case 5
          If value = 0 Then Return If(HasSensor, "T", "F")
          Return SensorReading.ToString(Globalization.CultureInfo.InvariantCulture)
        Case 7
          If value = 2 Then Return If(TempComp, "T", "F")
          TempComp = (value = 1)
        Case 9
          Return Firmware
        Case Else
          If value = 0 Then Return Settings(code).ToString()
          Settings(code) = value
      End Select
      Return "OK"
    End Function

  End Class

End Namespace
