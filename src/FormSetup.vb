Public Class FormSetup

  Private LastPosition As Integer
  Private FirmwareVersion As Integer
  ''' <summary>
  ''' Stays False while Load fills the controls, so the ValueChanged and CheckedChanged handlers do
  ''' not send the values just read back to the controller.
  ''' </summary>
  Private UpdatePar As Boolean = False

  Private Sub FormSetup_FormClosed(ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.FormClosedEventArgs) _
            Handles Me.FormClosed
    ' Store settings
    ' These values are used in ASCOM "Move" Cmd
    ' Value must be between 1 and 32767
    Focuser.MoveStep = CStr(Me.NumericMove.Value)
    Focuser.AscomUtil.WaitForMilliseconds(250)
  End Sub

  Private Sub FormSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim StepperMode As Integer
    Dim ArduinoBoundary As Integer

    UpdatePar = False

    ' This value is used in ASCOM "Move" Cmd
    Me.NumericMove.Value = CDec(Val(Focuser.MoveStep))

    ' Get Parameter from Arduino
    Try
      ' Assigning a value outside the control's range throws, and the catch puts in a default
      ' instead.
      Me.NumericCoefficient.Value = CDec(Val(Arduino("6,0")))
    Catch ex As Exception
      Me.NumericCoefficient.Value = 0
    End Try
    Try
      ' The controller holds step size in hundredths of a µm, so a reply of 250 shows as 2.50. A
      ' "TIMEOUT" reply gives 0, which is below the control's minimum of 1 and falls back to 2.
      Me.NumericStepSize.Value = CDec(Val(Arduino("8,0")) / 100)
    Catch ex As Exception
      Me.NumericStepSize.Value = 2
    End Try
    Me.LabelPosition.Text = Val(Arduino("0,0"))
    ArduinoBoundary = Val(Arduino("4,0"))
    Me.LabelMinMax.Text = "0 - " & ArduinoBoundary.ToString
    Try
      Me.NumericPower.Value = CDec(Val(Arduino("10,0")))
    Catch ex As Exception
      Me.NumericPower.Value = 127
    End Try
    Try
      Me.NumericPulse.Value = CDec(Val(Arduino("11,0")))
    Catch ex As Exception
      Me.NumericPulse.Value = 10
    End Try
    Try
      Me.NumericPause.Value = CDec(Val(Arduino("12,0")))
    Catch ex As Exception
      Me.NumericPause.Value = 1
    End Try
    StepperMode = Val(Arduino("13,0"))
    ' Any mode outside 1..3, including 0 from a timeout, is shown as half step.
    If (StepperMode < 1) Or (StepperMode > 3) Then
      StepperMode = 3
    End If
    RadioButtonFullOne.Checked = (StepperMode = 1)
    RadioButtonFullTwo.Checked = (StepperMode = 2)
    RadioButtonHalf.Checked = (StepperMode = 3)

    UpdatePar = True
  End Sub

  Private Sub ButtonOut_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles ButtonOut.Click
    ' Move stepper motor
    AllEnabled(False)
    Me.LabelPosition.Text = "> > >"
    Me.LabelPosition.Refresh()
    ' Stale replies are dropped so an earlier "OK" cannot end the wait below.
    Focuser.AscomSerial.ClearBuffers()
    ' Transmit command
    Focuser.AscomSerial.Transmit("2," & CStr(Me.NumericMove.Value) & vbLf)
    ' Wait for movement to be terminated
    Dim Ris As String = ""
    ' Read timeouts are ignored so the wait outlasts them during a long move, until the move's
    ' time limit ends it; other receive errors are thrown. The reply keeps its CR LF, so the last
    ' 4 characters must be "OK" plus CR LF.
    Dim Deadline As Date = Now.AddMilliseconds(Focuser.MoveTimeoutMs)
    Do
      Try
        Ris = Focuser.AscomSerial.ReceiveTerminated(vbLf)
      Catch ex As TimeoutException
      End Try
    Loop Until (Strings.Right(Ris, 4) = "OK" & vbCrLf) Or (Now > Deadline)
    ' Move ended
    Me.LabelPosition.Text = Val(Arduino("0,0"))
    AllEnabled(True)
  End Sub

  Private Sub AllEnabled(ByVal Enabled As Boolean)
    ' Enable/disable all buttons (best use while moving)
    Me.ButtonIn.Enabled = Enabled
    Me.ButtonOut.Enabled = Enabled
    Me.ButtonSetMax.Enabled = Enabled
    Me.ButtonSetMin.Enabled = Enabled
    Me.NumericMove.Enabled = Enabled
    Me.NumericCoefficient.Enabled = Enabled
    Me.NumericStepSize.Enabled = Enabled
  End Sub

  Private Sub ButtonIn_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles ButtonIn.Click
    ' Move stepper motor
    AllEnabled(False)
    Me.LabelPosition.Text = "< < <"
    Me.LabelPosition.Refresh()
    Focuser.AscomSerial.ClearBuffers()
    ' Transmit command
    Focuser.AscomSerial.Transmit("2," & CStr(-Me.NumericMove.Value) & vbLf)
    ' Wait for movement to be terminated
    Dim Ris As String = ""
    Dim Deadline As Date = Now.AddMilliseconds(Focuser.MoveTimeoutMs)
    Do
      Try
        Ris = Focuser.AscomSerial.ReceiveTerminated(vbLf)
      Catch ex As TimeoutException
      End Try
    Loop Until (Strings.Right(Ris, 4) = "OK" & vbCrLf) Or (Now > Deadline)
    ' Move ended
    Me.LabelPosition.Text = Val(Arduino("0,0"))
    AllEnabled(True)
  End Sub

  Private Sub ButtonSetMin_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles ButtonSetMin.Click
    ' Confirm current position as minimum for Arduino controller
    If (MsgBox("This is the new lower limit?", _
                MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                      "Warning!") = MsgBoxResult.Yes) Then
      Arduino("3,0")
      Me.LabelPosition.Text = Val(Arduino("0,0"))
    End If
  End Sub

  Private Sub ButtonSetMax_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles ButtonSetMax.Click
    ' Set maximum for Arduino controller
    Dim Position As Integer
    Position = Val(Arduino("0,0"))
    Me.LabelPosition.Text = CStr(Position)
    ' The lower limit is 0, so only a position above it can become the upper limit.
    If Position > 0 Then
      If (MsgBox("This is the new upper limit?", _
                MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                      "Warning!") = MsgBoxResult.Yes) Then
        ' Marks the current position as the upper limit, so the label shows the position read
        ' above.
        Arduino("4,1")
        Me.LabelMinMax.Text = "0 - " & Position.ToString
      Else
        ' Set the accurate value with Dialog
        Using ctDialog As New DialogUpLimit
          If ctDialog.ShowDialog() = DialogResult.OK Then
            ' Update the label
            Focuser.AscomUtil.WaitForMilliseconds(250)
            ' The dialog set the limit, so it is read back from the controller for the label.
            Me.LabelMinMax.Text = "0 - " & Arduino("4,0")
          End If
        End Using
      End If
    Else
      MsgBox("The upper limit must be greater than zero.", _
        MsgBoxStyle.Critical + MsgBoxStyle.YesNo, _
            "Error!")
    End If
  End Sub

  Private Function Arduino(ByVal Command As String) As String
    ' Send a command to the controller and return its reply
    Focuser.AscomSerial.ClearBuffers()
    Focuser.AscomSerial.Transmit(Command & vbLf)
    ' This is returned when no LF-terminated reply arrives, and Val turns it into 0.
    Dim Ris As String = "TIMEOUT"
    Try
      Ris = Focuser.AscomSerial.ReceiveTerminated(vbLf)
    Catch ex As Exception
    End Try
    Arduino = Ris
  End Function

  Private Sub NumericStepSize_ValueChanged(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles NumericStepSize.ValueChanged
    ' Update "Step Size" on Arduino
    If UpdatePar Then
      Dim Parameter As Integer
      ' Sent as hundredths, for example 2.5 µm becomes 250.
      Parameter = Me.NumericStepSize.Value * 100
      Arduino("8," & CStr(Parameter))
    End If
  End Sub

  Private Sub NumericCoefficient_ValueChanged(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles NumericCoefficient.ValueChanged
    ' Update "Temp. Coefficient" on Arduino
    If UpdatePar Then Arduino("6," & CStr(Me.NumericCoefficient.Value))
  End Sub

  Private Sub NumericPower_ValueChanged(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles NumericPower.ValueChanged
    ' Update "Power" on Arduino
    If UpdatePar Then Arduino("10," & CStr(Me.NumericPower.Value))
  End Sub

  Private Sub NumericPulse_ValueChanged(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles NumericPulse.ValueChanged
    ' Update "Pulse" on Arduino
    If UpdatePar Then Arduino("11," & CStr(Me.NumericPulse.Value))
  End Sub

  Private Sub NumericPause_ValueChanged(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles NumericPause.ValueChanged
    ' Update "Pause" on Arduino
    If UpdatePar Then Arduino("12," & CStr(Me.NumericPause.Value))
  End Sub

  Private Sub RadioButton_CheckedChanged(ByVal sender As Object, _
              ByVal e As System.EventArgs) Handles RadioButtonFullOne.CheckedChanged, _
              RadioButtonFullTwo.CheckedChanged, RadioButtonHalf.CheckedChanged
    ' Update "Stepper Mode" on Arduino
    If UpdatePar Then
      ' One click raises this event twice, once for the button turned off and once for the one
      ' turned on. Each time only the checked mode is sent.
      If (Me.RadioButtonFullOne.Checked) Then Arduino("13,1")
      If (Me.RadioButtonFullTwo.Checked) Then Arduino("13,2")
      If (Me.RadioButtonHalf.Checked) Then Arduino("13,3")
    End If
  End Sub

  Private Sub ButtonSetPos_Click(ByVal sender As System.Object, _
              ByVal e As System.EventArgs) Handles ButtonSetPos.Click
    ' Set new position on Arduino
    Using ctDialog As New DialogPosition
      If ctDialog.ShowDialog() = DialogResult.OK Then
        ' Update the label
        Focuser.AscomUtil.WaitForMilliseconds(250)
        Me.LabelPosition.Text = Val(Arduino("0,0"))
      End If
    End Using
  End Sub

End Class
