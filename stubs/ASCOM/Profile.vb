' Stand-in for the ASCOM Platform's Profile: each driver's values are kept in the current user's
' registry (which Mono keeps under the home folder), so that they outlast the process.
Namespace ASCOM.Utilities

  Public Class Profile
    Implements IDisposable

    Public Property DeviceType As String

    Private Function KeyName(ByVal driverId As String) As String
      Return "Software\ASCOM\" & DeviceType & " Drivers\" & driverId
    End Function

    Public Sub Register(ByVal driverId As String, ByVal description As String)
      Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName(driverId))
        key.SetValue("", description)
      End Using
    End Sub

    Public Sub Unregister(ByVal driverId As String)
      Registry.CurrentUser.DeleteSubKeyTree(KeyName(driverId), False)
    End Sub

    Public Function GetValue(ByVal driverId As String, ByVal name As String, ByVal subKey As String, ByVal defaultValue As String) As String
      If subKey <> "" Then driverId &= "\" & subKey
      Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName(driverId))
        If key Is Nothing Then Return defaultValue
        Return CStr(key.GetValue(name, defaultValue))
      End Using
    End Function

    Public Sub WriteValue(ByVal driverId As String, ByVal name As String, ByVal value As String)
      Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName(driverId))
        key.SetValue(name, value)
      End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

  End Class

End Namespace
