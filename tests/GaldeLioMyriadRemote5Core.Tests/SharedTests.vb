Imports GaldeLio.Common5

Public Class SharedTests

  <Fact>
  Public Sub DebugModeSwitchesTheDebugLogOnAndOff()
    ' A fresh GUID in the file part keeps each run's log separate, and the test later checks that
    ' the log path contains it.
    Dim filePart = "CoreTests-" & Guid.NewGuid().ToString("N")
    MyriadRemote5Shared.SetDebugMode(filePart, DebugMode.Normal)
    ' The path and mode are read before switching Off, so the asserts see what Normal mode set up.
    Dim log = ___BRDebug.LogFile
    Dim mode = ___BRDebug.DebugMode
    MyriadRemote5Shared.SetDebugMode(filePart, DebugMode.Off)

    Assert.Equal(DebugMode.Normal, CType(mode, DebugMode))
    Assert.Equal(DebugMode.Off, CType(___BRDebug.DebugMode, DebugMode))
    Assert.Contains(filePart, log)
    Assert.Contains("Myriad Remote Core Debug Initialised", IO.File.ReadAllText(log))
    IO.File.Delete(log)
  End Sub

End Class
