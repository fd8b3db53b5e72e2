Imports Arduino
Imports ASCOM.AstroFocus

''' <summary>
''' The setup forms, opened through SetupDialog and answered by User as a person would.
''' </summary>
Public Class FormTests

  Private Shared Function Numeric(ByVal box As Form, ByVal name As String) As NumericUpDown
    Return Find(Of NumericUpDown)(box, name)
  End Function

  Private Shared Function Label(ByVal box As Form, ByVal name As String) As String
    Return Find(Of Label)(box, name).Text
  End Function

  <Fact>
  Sub SetupWhileDisconnectedSavesThePortOnOkOnly()
    ' Neither driver here is connected; F saves COM7 on OK, and G, made afterwards, must show COM7
    ' and keep it when Cancel drops COM9.
    FocuserTests.Save("COM Port", "COM3")
    Dim F As New Focuser()
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        Find(Of ComboBox)(box, "ComboBoxComPort").Text = "COM7"
        Press(box, "OK")
      End Sub)
    Dim shown As String = ""
    Dim G As New Focuser()
    User.Answer(AddressOf G.SetupDialog,
      Sub(box)
        shown = Find(Of ComboBox)(box, "ComboBoxComPort").Text
        Find(Of ComboBox)(box, "ComboBoxComPort").Text = "COM9"
        Press(box, "Cancel")
      End Sub)
    Assert.Equal("COM7", shown)
    Assert.Equal("COM7", FocuserTests.Saved("COM Port"))
  End Sub

  <Fact>
  Sub WithNoSavedPortSetupOffersCom1()
    ' Unregistering deletes the driver's key with its saved port, so the form falls back to
    ' offering COM1.
    Focuser.UnregisterASCOM(GetType(Focuser))
    Dim shown As String = ""
    Dim F As New Focuser()
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        shown = Find(Of ComboBox)(box, "ComboBoxComPort").Text
        Press(box, "Cancel")
      End Sub)
    Assert.Equal("COM1", shown)
  End Sub

  <Fact>
  Sub SetupWhileConnectedLoadsTheControllerSettings()
    FocuserTests.Save("MoveStep", "5")
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Position = 321
    FocuserController.UpperLimit = 9000
    ' Setting codes: 8 step size, 6 coefficient, 10 power, 11 pulse, 12 pause, 13 stepper mode.
    For Each setting As Integer() In {({8, 450}), ({6, -7}), ({10, 200}), ({11, 20}), ({12, 30}), ({13, 1})}
      FocuserController.Settings(setting(0)) = setting(1)
    Next
    Dim shown As String = ""
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        shown = String.Join(" ", Numeric(box, "NumericStepSize").Value, Numeric(box, "NumericCoefficient").Value,
                            Numeric(box, "NumericPower").Value, Numeric(box, "NumericPulse").Value,
                            Numeric(box, "NumericPause").Value, Find(Of RadioButton)(box, "RadioButtonFullOne").Checked,
                            Label(box, "LabelPosition"), Label(box, "LabelMinMax"), Numeric(box, "NumericMove").Value)
        box.Close()
      End Sub)
    ' Traced: step size 450 hundredths shows 4.5, coefficient, power, pulse and pause show as set,
    ' stepper mode 1 checks RadioButtonFullOne, position 321, range 0 to the 9000 limit, and the
    ' move step 5 comes from the saved MoveStep.
    Assert.Equal("4.5 -7 200 20 30 True 321 0 - 9000 5", shown)
  End Sub

  <Fact>
  Sub SetupShowsDefaultsForValuesOutOfRangeAndSendsNoneBack()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Settings(8) = 0
    FocuserController.Settings(10) = 0
    FocuserController.Settings(13) = 7
    Dim shown As String = ""
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        shown = String.Join(" ", Numeric(box, "NumericStepSize").Value, Numeric(box, "NumericPower").Value,
                            Find(Of RadioButton)(box, "RadioButtonHalf").Checked)
        box.Close()
      End Sub)
    ' Out-of-range values show defaults: step size 0 shows 2, power 0 shows 127 and stepper mode 7
    ' checks RadioButtonHalf; closing with nothing changed must leave the controller's values as
    ' they were.
    Assert.Equal("2 127 True", shown)
    Assert.Equal(0, FocuserController.Settings(8))
    Assert.Equal(0, FocuserController.Settings(10))
    Assert.Equal(7, FocuserController.Settings(13))
  End Sub

  <Fact>
  Sub InAndOutMoveByTheMoveStep()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Position = 1000
    FocuserController.UpperLimit = 9000
    Dim shown As String = ""
    Dim Limit As Integer = Focuser.MoveTimeoutMs
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        ' Pressing > once and < twice from 1000 with a step of 250 gives 1250, then 750.
        Numeric(box, "NumericMove").Value = 250
        Press(box, ">")
        shown = Label(box, "LabelPosition")
        Press(box, "<")
        Press(box, "<")
        shown &= " " & Label(box, "LabelPosition")
        ' A controller that hangs holds the form only until the move's time is up.
        Focuser.MoveTimeoutMs = 1000
        FocuserController.Answering = False
        ' The hanging controller carries out neither move, so the position stays 750; ButtonIn
        ' must be enabled once the presses return.
        Press(box, ">")
        Press(box, "<")
        shown &= " " & Find(Of Button)(box, "ButtonIn").Enabled
        FocuserController.Answering = True
        box.Close()
      End Sub)
    Focuser.MoveTimeoutMs = Limit
    Assert.Equal("1250 750 True", shown)
    Assert.Equal(750, FocuserController.Position)
  End Sub

  <Fact>
  Sub SetMinMakesTheCurrentPositionZeroOnceConfirmed()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Position = 800
    Dim afterNo As Integer
    Dim shown As String = ""
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        ' Each press opens a confirmation that User answers with the next step in turn: the first
        ' No leaves 800, the second Yes makes the position 0.
        Press(box, "Set Min")
        afterNo = FocuserController.Position
        Press(box, "Set Min")
        shown = Label(box, "LabelPosition")
        box.Close()
      End Sub,
      Sub(question) Press(question, "No"),
      Sub(question) Press(question, "Yes"))
    Assert.Equal(800, afterNo)
    Assert.Equal("0", shown)
    Assert.Equal(0, FocuserController.Position)
  End Sub

  <Fact>
  Sub SetMaxMakesTheCurrentPositionOrAGivenNumberTheUpperLimit()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Position = 0
    FocuserController.UpperLimit = 9000
    Dim errorTitle As String = ""
    Dim shown As String = ""
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        ' The boxes come up in the order of the steps below: at position 0 the first press brings
        ' an error box, answered No; at 3000 answering Yes makes 3000 the limit; answering No
        ' opens DialogUpLimit, where 7000 is sent.
        Press(box, "Set Max")
        FocuserController.Position = 3000
        Press(box, "Set Max")
        shown = Label(box, "LabelMinMax") & " " & FocuserController.UpperLimit
        Press(box, "Set Max")
        shown &= " " & FocuserController.UpperLimit
        box.Close()
      End Sub,
      Sub(errorBox)
        errorTitle = errorBox.Text
        Press(errorBox, "No")
      End Sub,
      Sub(question) Press(question, "Yes"),
      Sub(question) Press(question, "No"),
      Sub(dialog)
        Numeric(dialog, "NumericUpLimit").Value = 7000
        Press(dialog, "OK")
      End Sub)
    Assert.Equal("Error!", errorTitle)
    Assert.Equal("0 - 3000 3000 7000", shown)
  End Sub

  <Fact>
  Sub SetPosGivesTheControllerItsCurrentPosition()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Position = 100
    Dim shown As String = ""
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        ' The first dialog is cancelled, so 999 never reaches the controller; the second sends 555
        ' as the position with "3,555".
        Press(box, "Set Pos")
        Press(box, "Set Pos")
        shown = Label(box, "LabelPosition")
        box.Close()
      End Sub,
      Sub(dialog)
        Numeric(dialog, "NumericPosition").Value = 999
        Press(dialog, "Cancel")
      End Sub,
      Sub(dialog)
        Numeric(dialog, "NumericPosition").Value = 555
        Press(dialog, "OK")
      End Sub)
    Assert.Equal("555", shown)
    Assert.Equal(555, FocuserController.Position)
  End Sub

  <Fact>
  Sub ChangedSettingsAreSentToTheController()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    FocuserController.Settings(13) = 3
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        ' 3.5 microns goes out as 350 hundredths and RadioButtonFullTwo as stepper mode 2; the
        ' mode starts at 3 so the change shows, and closing the form is what sends the values.
        Numeric(box, "NumericStepSize").Value = 3.5D
        Numeric(box, "NumericCoefficient").Value = -12
        Numeric(box, "NumericPower").Value = 99
        Numeric(box, "NumericPulse").Value = 15
        Numeric(box, "NumericPause").Value = 40
        Find(Of RadioButton)(box, "RadioButtonFullTwo").Checked = True
        box.Close()
      End Sub)
    Assert.Equal({350, -12, 99, 15, 40, 2}, {8, 6, 10, 11, 12, 13}.Select(Function(code) FocuserController.Settings(code)))
  End Sub

  <Fact>
  Sub ClosingTheFormSavesTheMoveStep()
    Dim F As Focuser = FocuserTests.ConnectedFocuser()
    User.Answer(AddressOf F.SetupDialog,
      Sub(box)
        ' Closing the form, with no OK pressed, is expected to save the move step in the profile.
        Numeric(box, "NumericMove").Value = 42
        box.Close()
      End Sub)
    Assert.Equal("42", FocuserTests.Saved("MoveStep"))
  End Sub

End Class
