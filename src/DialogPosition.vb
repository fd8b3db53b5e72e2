Public Class DialogPosition

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' The controller's current position becomes the number given.
    Focuser.AscomSerial.ClearBuffers()
    Focuser.AscomSerial.Transmit("3," & CStr(Me.NumericPosition.Value) & vbLf)
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

End Class
