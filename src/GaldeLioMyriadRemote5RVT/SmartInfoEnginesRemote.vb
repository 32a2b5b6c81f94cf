''' <summary>
''' Engine collection for the remote client. It passes False to the base constructor, and each
''' engine it creates is a SmartInfoEngineRemote.
''' </summary>
Public Class SmartInfoEnginesRemote
    Inherits MyriadPlayoutCore5.SmartInfo.SmartInfoEngines

    Public Sub New(database As MyriadDatabaseEmulator, settings As MyriadDatabaseCore5.DatabaseSettings.SmartInfoSettings)
        MyBase.New(database, settings, False)
    End Sub

    ''' <summary>
    ''' Create a new SmartInfoEngine
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function GetNewEngine(database As MyriadDatabaseCore5.MyriadDatabaseBase, stationId As Integer, settings As MyriadDatabaseCore5.DatabaseSettings.SmartInfoSettings, downloadInformation As Boolean, silentMode As Boolean) As MyriadPlayoutCore5.SmartInfo.SmartInfoEngine
        ' The database and settings parameters are ignored here; the base class's
        ' MyriadDatabaseBasic and Settings are used instead.
        Return New SmartInfoEngineRemote(MyBase.MyriadDatabaseBasic, stationId, MyBase.Settings, silentMode)
    End Function

End Class
