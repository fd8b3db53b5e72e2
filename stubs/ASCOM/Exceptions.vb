' Stand-in for the ASCOM Platform's driver exceptions that the driver throws, each carrying its message.
Namespace ASCOM

  ''' <summary>
  ''' These derive straight from Exception, unlike the ASCOM Platform, where they derive from
  ''' DriverException.
  ''' </summary>
  Public Class ActionNotImplementedException
    Inherits Exception
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
  End Class

  Public Class MethodNotImplementedException
    Inherits Exception
    Public Sub New(ByVal method As String)
      MyBase.New("Method " & method & " is not implemented in this driver.")
    End Sub
  End Class

  Public Class PropertyNotImplementedException
    Inherits Exception
    Public Sub New(ByVal propertyName As String, ByVal accessorSet As Boolean)
      MyBase.New("Property " & propertyName & If(accessorSet, " write", " read") & " is not implemented in this driver.")
    End Sub
  End Class

  Public Class NotConnectedException
    Inherits Exception
    Public Sub New(ByVal message As String)
      MyBase.New(message)
    End Sub
  End Class

  Public Class DriverException
    Inherits Exception
    Public Sub New(ByVal message As String, ByVal inner As Exception)
      MyBase.New(message, inner)
    End Sub
  End Class

End Namespace
