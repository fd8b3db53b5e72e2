Public Class DialogUpLimit

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' The controller's upper limit becomes the number given, which is above 1.
    Focuser.AscomSerial.ClearBuffers()
    Focuser.AscomSerial.Transmit("4," & CStr(Me.NumericUpLimit.Value) & vbLf)
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

End Class
