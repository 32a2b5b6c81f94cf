Imports System.Windows
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.IMyriadViewTile
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadPlayoutCore5
Imports GaldeLio.MyriadPlayoutCore5.Ui

Partial Public Class Application
    Inherits System.Windows.Application

#Region "Properties"

    Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Friend Sub NotifyPropertyChanged(propName As String)
        RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propName))
    End Sub

    ''' <summary>Folders shared by every profile: MyriadLocalFileDirectory, with the users' folder under it.</summary>
    Public Property SharedSettings As GaldeLio.Common5.SharedSettings
    Public Property RvtSettings As RemoteVTSettings
    ''' <summary>The program's folder under the user's local application data.</summary>
    Public Property RvtBasePath As String
    Public Property CmdLineSilent As Boolean
    Public Property IsLoginProcessActive As Boolean
    Public Property SuppressApplicationMessageBoxes As Boolean = True
    Public Property ExitInProgress As Boolean
    ''' <summary>A field, so that Interlocked can count completed logins.</summary>
    Public LoginCount As Integer
    Public Property DirectoryDatabase As GaldeLio.Directory5.DirectoryDatabase
    Public Property Database As MyriadDatabaseEmulator
    Public Property MediaEngine As MediaEngine
    ''' <summary>The smart-info engines of the open database, which the log views ask.</summary>
    Public Property SmartInfoEngines As SmartInfoEnginesRemote
    ''' <summary>Where updates are published and the updater keeps its settings.</summary>
    Public Property AutoUpdater As NetSparkle.Sparkle
    Public ReadOnly Property AppMetrics As New GaldeLio.Common5.Metrics.ObjectWatcher(Me)
    Public ReadOnly Property AllMainWindows As New List(Of IMainWindowBasic)
    Public ReadOnly Property LayoutManager As New Layouts.LayoutManager
    ''' <summary>Where the last log window stood; a width of 0 means none was placed yet.</summary>
    Public Property LogWindowLastPosition As Rect
    Private ReadOnly _LogWindowPreferences As New TilePreferences

    Private _CurrentUser As MyriadUser
    Public Property CurrentUser As MyriadUser
        Get
            Return _CurrentUser
        End Get
        Set(value As MyriadUser)
            If _CurrentUser Is Nothing OrElse Not _CurrentUser.Equals(value) Then
                _CurrentUser = value
                NotifyPropertyChanged(NameOf(CurrentUser))
            End If
        End Set
    End Property

#End Region 'Properties

#Region "Methods"

#Region "Start and exit"

    ''' <summary>
    ''' Loads the settings, logs in to the Remote Edit Server, opens its database and station,
    ''' logs the user in and shows the main window. A cancelled or failed start ends the program.
    ''' </summary>
    Private Async Sub Application_Startup(sender As Object, e As StartupEventArgs)
        If My.Settings.UpgradeRequired Then
            My.Settings.Upgrade()
            My.Settings.UpgradeRequired = False
            My.Settings.Save()
        End If

        RvtBasePath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "GaldeLio", "MyriadRVT5")
        SharedSettings = New GaldeLio.Common5.SharedSettings With {.MyriadLocalFileDirectory = RvtBasePath}
        SharedSettings.FileLocations.Users = IO.Path.Combine(RvtBasePath, "Users")
        RvtSettings = New RemoteVTSettings
        RvtSettings.LoadProfile(My.Settings.LastProfile, CmdLineSilent)
        AutoUpdater = New NetSparkle.Sparkle(RemoteVTSettings.RVT5_UPDATE_LOCATION, New SparkleBRRegistryConfiguration(GetType(Application).Assembly.Location))

        Dim connection As New RemoteServerConnection
        If New LoginWindow(connection).ShowDialog() <> True Then
            Shutdown()
            Exit Sub
        End If

        Try
            Database = New MyriadDatabaseEmulator With {.ServerConnection = connection, .AppCallback = Me}
            Await Database.ReadRESVersionAsync()
            Await Database.ReportClientVersionAsync()
            connection.ServerSettings = Await connection.RemoteDataClient.GetRemoteEditSettingsAsync()
            Dim databaseName = My.Settings.LastDatabase
            If String.IsNullOrEmpty(databaseName) Then databaseName = (Await connection.RemoteDataClient.GetDatabasesAsync()).First().Name
            Await connection.RemoteDataClient.OpenDatabaseAsync(databaseName)
            My.Settings.LastDatabase = databaseName
            Dim station = (Await Database.ReadStationInfosAsync(StationInfo.StationTypeEnum.All, True, CmdLineSilent)).First()
            Database.DatabaseSettings = Await connection.RemoteDataClient.OpenStationAsync(station.StationId)
            MyriadRvtMediaCache.CachePath = Database.GetCachePath()
            MyriadRvtMediaCache.LocalAudioFormat = RvtSettings.Cache.AudioFormat
            Await Database.ConnectToStationAsync(station, CmdLineSilent)
        Catch ex As Exception
            ReportError("opening the database on the Remote Edit Server", ex, CmdLineSilent)
            Shutdown(1)
            Exit Sub
        End Try

        DirectoryDatabase = New GaldeLio.Directory5.DirectoryDatabase(connection.CurrentConnectionDetails.Username)
        MediaEngine = New MediaEngine
        SmartInfoEngines = New SmartInfoEnginesRemote(Database, Database.DatabaseSettings.SmartInfo)
        Dim window As New MainWindow
        MainWindow = window
        AllMainWindows.Add(window)
        window.SetupWindow()
        If Not Await PromptForLoginAsync(LoginReasonEnum.Startup, connection.CurrentConnectionDetails.Username, CmdLineSilent) Then
            Shutdown()
            Exit Sub
        End If
        ShutdownMode = ShutdownMode.OnMainWindowClose
        window.Show()
    End Sub

    ''' <summary>WPF does not wait for this Async Sub, so the settings are saved before the Await.</summary>
    Private Async Sub Application_Exit(sender As Object, e As ExitEventArgs)
        Database?.ServerConnection?.ShutDown()
        My.Settings.Save()
        Await TerminateMediaEngineAsync()
    End Sub

#End Region 'Start and exit


#Region "Views, Panels and Tiles"

    Friend Async Sub StationDisplayLogViewEventHandler(sender As FrameworkElement, e As IViewTileLogEditable.DisplayLogViewEventArgs)
        If e Is Nothing Then Exit Sub
        ' A negative station id means no station was given, so the first active station is written
        ' back into the arguments and used both for the search and for a new window.
        If e.StationId < 0 Then e.StationId = Me.GetFirstActiveStationId
        For Each oWindow In My.Application.Windows
            If TypeOf (oWindow) Is LogWindow Then
                Dim iLoggingWindow As LogWindow = DirectCast(oWindow, LogWindow)
                'Check if this is the correct log and station.
                If iLoggingWindow.LogView.StationId <> e.StationId Then
                    Continue For
                Else
                    ' Failures while showing, restoring or focusing are ignored so the requested
                    ' jump still runs.
                    Try
                        If Not iLoggingWindow.IsVisible Then
                            iLoggingWindow.Show()
                        End If
                        If iLoggingWindow.WindowState = WindowState.Minimized Then
                            iLoggingWindow.WindowState = WindowState.Normal
                        End If
                        iLoggingWindow.Focus()
                    Catch ex As Exception
                    End Try
                    ' Requests are checked in order: date/time, then item, then item sequence. If
                    ' none is set, an existing window keeps its current position.
                    If e.SpecificDateTimeUtc > Date.MinValue Then
                        Await iLoggingWindow.LogView.JumpToAsync(e.SpecificDateTimeUtc)
                    ElseIf e.Item IsNot Nothing Then
                        Await iLoggingWindow.LogView.JumpToAsync(e.Item.ItemSequence, 0)
                    ElseIf e.SpecificItemSequence.SequenceBase > 0 Then
                        Await iLoggingWindow.LogView.JumpToAsync(e.SpecificItemSequence, 0)
                    End If
                    ' Only the first open window for the station is used; no new window is
                    ' created.
                    Exit Sub
                End If
            End If
        Next

        'No open log window - Need to create it. Note that it's just one log window - not a full-blown layout.
        Dim iLogWindow As New LogWindow With {.Owner = My.Application.MainWindow}
        ' The bounds it had when it closes place the next log window.
        AddHandler iLogWindow.Closing, Sub() Me.LogWindowLastPosition = iLogWindow.RestoreBounds
        With iLogWindow
            .LogView.RemoteMode = True
            ' Off, because the jump is done explicitly after Show below, with "now" only as the
            ' fallback.
            .LogView.AutoJumpToNowOnStartup = False
            .LogView.TilePreferences = _LogWindowPreferences
            My.Application.SetupViewTile(.LogView, e.Database, e.StationId)

            My.Application.SetupViewTile(.MediaPlayersView, e.Database, e.StationId)
            ' A width of zero means no saved position, so the window is centred over the sender
            ' instead.
            If Me.LogWindowLastPosition.Width > 0 Then
                iLogWindow.Left = Me.LogWindowLastPosition.Left
                iLogWindow.Top = Me.LogWindowLastPosition.Top
                iLogWindow.Width = Me.LogWindowLastPosition.Width
                iLogWindow.Height = Me.LogWindowLastPosition.Height
                HelperWpf.EnsureWindowIsOnScreen(iLogWindow)
            Else
                HelperWpf.CenterOverElement(iLogWindow, sender)
            End If

            iLogWindow.Show()
            If e.SpecificDateTimeUtc > Date.MinValue Then
                Await iLogWindow.LogView.JumpToAsync(e.SpecificDateTimeUtc)
            ElseIf e.Item IsNot Nothing Then
                Await iLogWindow.LogView.JumpToAsync(e.Item.ItemSequence, 0)
            ElseIf e.SpecificItemSequence.SequenceBase > 0 Then
                Await iLogWindow.LogView.JumpToAsync(e.SpecificItemSequence, 0)
            Else
                Await iLogWindow.LogView.JumpToNowAsync
            End If
        End With
    End Sub

    ''' <summary>
    ''' Gives the tile its database and station, and a log view the smart-info engines; a tile
    ''' that can ask for a log view has that request handled by StationDisplayLogViewEventHandler.
    ''' </summary>
    Friend Sub SetupViewTile(tile As IViewTile, database As MyriadDatabaseBase, stationId As Integer)
        tile.Database = database
        tile.StationId = stationId
        Dim logView = TryCast(tile, LogView)
        If logView IsNot Nothing Then logView.SmartInfoEngines = SmartInfoEngines
        Dim editable = TryCast(tile, IViewTileLogEditable)
        If editable IsNot Nothing Then
            RemoveHandler editable.DisplayLogViewRequest, AddressOf StationDisplayLogViewEventHandler
            AddHandler editable.DisplayLogViewRequest, AddressOf StationDisplayLogViewEventHandler
        End If
    End Sub

    ''' <summary>The first enabled station of the open database, or -1 when there is none.</summary>
    Friend Function GetFirstActiveStationId() As Integer
        Dim station = Database?.ReadStationInfos(StationInfo.StationTypeEnum.All, True, True)?.FirstOrDefault
        Return If(station Is Nothing, -1, station.StationId)
    End Function

#End Region 'Views, Panels and Tiles

#Region "Media Engine"
    Public Async Function TerminateMediaEngineAsync() As Task
        Dim sDebugActionString = "TerminateMediaEngineAsync"
        EnterMethod(sDebugActionString)
        If Me.MediaEngine Is Nothing Then
            ExitMethod(sDebugActionString & ": no mediaengine to unload")
            Exit Function
        End If
        Await MediaEngine.TerminatePlayersAsync
        ' Cleared only after the players end, so a repeat call exits early. If termination throws,
        ' the engine stays set.
        Me.MediaEngine = Nothing
        ExitMethod(sDebugActionString)
    End Function
#End Region 'Media Engine

#Region "Local media cache"
    ''' <summary>Deletes the cached media files in the folder and in every folder below it.</summary>
    Friend Sub ClearLocalCache(path As String)
        Try
            For Each fileName In IO.Directory.EnumerateFiles(path, "*.*", IO.SearchOption.AllDirectories)
                IO.File.Delete(fileName)
            Next
        Catch ex As Exception
            ReportError($"clearing the local media cache in '{path}'", ex, CmdLineSilent)
        End Try
    End Sub
#End Region 'Local media cache

#End Region 'Methods

End Class
