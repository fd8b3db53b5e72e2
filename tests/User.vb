''' <summary>
''' Plays the user at the modal boxes that a job opens: each step acts, in turn, on the next box
''' that comes up; a box that no step is left for, or that a step leaves open, is closed.
''' </summary>
Friend Module User

  Sub Answer(ByVal job As Action, ByVal ParamArray steps As Action(Of Form)())
    Dim pending As New Queue(Of Action(Of Form))(steps)
    Dim last As Form = Nothing
    Dim idle As Integer = 0
    Dim current As Timer = Nothing
    Dim watch As Action = Nothing
    ' A timer does not tick again while its own step runs, so each step gets a new one to
    ' answer the boxes that the step opens.
    watch = Sub()
              Dim timer As New Timer With {.Interval = 100}
              current = timer
              AddHandler timer.Tick,
                Sub()
                  If Application.OpenForms.Count = 0 Then Return
                  Dim box As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                  If box Is last Then
                    idle += 1
                    If idle > 50 Then box.Close()
                    Return
                  End If
                  timer.Dispose()
                  last = box
                  idle = 0
                  watch()
                  If pending.Count = 0 Then box.Close() Else pending.Dequeue()(box)
                End Sub
              timer.Start()
            End Sub
    watch()
    Try
      job()
    Finally
      current.Dispose()
    End Try
    Assert.Empty(pending)
  End Sub

  ''' <summary>
  ''' Presses the button with this text on a form or on a message box.
  ''' </summary>
  Sub Press(ByVal box As Form, ByVal text As String)
    Dim found As Button = box.Controls.OfType(Of Button)().Single(Function(b) b.Text.Replace("&", "") = text)
    found.PerformClick()
  End Sub

  Function Find(Of T As Control)(ByVal box As Form, ByVal name As String) As T
    Return CType(box.Controls.Find(name, True)(0), T)
  End Function

End Module
