' Shared constants for the remote-edit components, plus a switch that turns debug tracing off or
' starts it with a custom file part and mode.
Imports GaldeLio.Common5

Public Class MyriadRemote5Shared

  Public Shared NoConversionRequiredGuid As Guid = Guid.Empty
  Public Shared RESTempFilePrefix As String = "RES5TEMP-"
  Public Shared RESX509Identity As String = "Myriad Remote Edit v5"
  Public Shared RESConfigAppName As String = "MyriadRESConfig5.exe"

  Public Shared Sub SetDebugMode(customFilePart As String, mode As DebugMode)
    If mode = DebugMode.Off Then
      ' Off only sets the mode; InitDebug is not called.
      ___BRDebug.DebugMode = DebugMode.Off
    Else
      Dim customFilePaths As List(Of String) = Nothing
      InitDebug(customFilePart, customFilePaths, mode)
      Append("Myriad Remote Core Debug Initialised")
    End If
  End Sub


End Class
