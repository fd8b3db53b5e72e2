' Plays an ASCOM client's part for the driver. "/register" and "/unregister" run the driver's
' registration functions as COM registration would; with no argument each line read from standard
' input calls that member of a new Focuser: "Connected = True", "Move 1500", "Position".

Module Program

  <STAThread()>
  Sub Main(ByVal args As String())
    Dim driver As Type = GetType(ASCOM.AstroFocus.Focuser)
    If args.Length > 0 Then
      Dim registration As Type = If(args(0) = "/unregister", GetType(ComUnregisterFunctionAttribute), GetType(ComRegisterFunctionAttribute))
      For Each method As MethodInfo In driver.GetMethods()
        If method.IsDefined(registration, False) Then method.Invoke(Nothing, {driver})
      Next
      Return
    End If
    Dim focuser As New ASCOM.AstroFocus.Focuser()
    Dim line As String = Console.ReadLine()
    Do While line IsNot Nothing
      Dim words() As String = line.Split(New Char() {" "c, "="c}, 2)
      Dim value As String = If(words.Length > 1, words(1).Trim(" "c, "="c), "")
      Try
        If line.Contains("=") Then
          CallByName(focuser, words(0), CallType.Let, value)
        ElseIf value <> "" Then
          CallByName(focuser, words(0), CallType.Method, value.Split(" "c))
        Else
          Console.WriteLine(CallByName(focuser, words(0), CallType.Get))
        End If
      Catch ex As Exception
        Console.WriteLine(If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex).Message)
      End Try
      line = Console.ReadLine()
    Loop
    focuser.Dispose()
  End Sub

End Module
