Public Class SetupDialogForm

  Private Sub SetupDialogForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' List the machine's serial ports; a name that is not listed can still be typed.
    Me.ComboBoxComPort.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames())
    Me.ComboBoxComPort.Text = Focuser.ComPort
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' An empty port is kept too: Connected then leaves the driver disconnected.
    Focuser.ComPort = Me.ComboBoxComPort.Text
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

End Class
