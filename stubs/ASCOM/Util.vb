' Stand-in for the ASCOM Platform's Util: only the members the driver calls.
Namespace ASCOM.Utilities

  Public Class Util

    ''' <summary>
    ''' Waits for the given time while the forms of this thread keep painting.
    ''' </summary>
    Public Sub WaitForMilliseconds(ByVal milliseconds As Integer)
      Dim clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
      Do While clock.ElapsedMilliseconds < milliseconds
        Windows.Forms.Application.DoEvents()
        Threading.Thread.Sleep(10)
      Loop
    End Sub

    Public Sub Dispose()
    End Sub

  End Class

End Namespace
