' Stand-in for the ASCOM Platform's Serial. There is no serial port here, so opening the port
' connects it to the stand-in controller in stubs/Arduino, which answers each line it is sent.
Imports Arduino

Namespace ASCOM.Utilities

  Public Class Serial

    Public Property PortName As String
    Public Property DTREnable As Boolean
    Public Property ReceiveTimeoutMs As Integer
    ' The ports that a Serial holds open, so that a second one cannot open them, as on a real
    ' machine.
    Private Shared ReadOnly OpenPorts As New HashSet(Of String)
    Private IsOpen As Boolean

    Public Property Connected As Boolean
      Get
        Return IsOpen
      End Get
      Set(value As Boolean)
        If value = IsOpen Then Return
        If value AndAlso Not OpenPorts.Add(PortName) Then
          Throw New UnauthorizedAccessException("Access to the port '" & PortName & "' is denied.")
        End If
        If Not value Then OpenPorts.Remove(PortName)
        IsOpen = value
      End Set
    End Property

    Private Sent As String = ""
    Private Received As String = ""

    Private Sub CheckOpen()
      If Not Connected Then Throw New InvalidOperationException("The serial port is not open.")
    End Sub

    Public Sub ClearBuffers()
      CheckOpen()
      Sent = ""
      Received = ""
    End Sub

    Public Sub Transmit(ByVal data As String)
      CheckOpen()
      Sent &= data
      Dim lineEnd As Integer = Sent.IndexOf(vbLf)
      Do While lineEnd >= 0
        Dim reply As String = FocuserController.Answer(Sent.Substring(0, lineEnd))
        If reply IsNot Nothing Then Received &= reply & vbCrLf
        Sent = Sent.Substring(lineEnd + 1)
        lineEnd = Sent.IndexOf(vbLf)
      Loop
    End Sub

    ''' <summary>
    ''' Returns the received text up to and including the terminator; throws once
    ''' ReceiveTimeoutMs has passed with no such text.
    ''' </summary>
    Public Function ReceiveTerminated(ByVal terminator As String) As String
      CheckOpen()
      Dim found As Integer = Received.IndexOf(terminator)
      If found < 0 Then
        Threading.Thread.Sleep(ReceiveTimeoutMs)
        Throw New TimeoutException("Timed out waiting for received data on " & PortName & ".")
      End If
      Dim text As String = Received.Substring(0, found + terminator.Length)
      Received = Received.Substring(text.Length)
      Return text
    End Function

  End Class

End Namespace
