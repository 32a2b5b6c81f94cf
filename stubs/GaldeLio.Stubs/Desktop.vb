' Stand-ins for the desktop parts of the maker's libraries (user preferences, main-window contract,
' window watching, smart-info engines), which are not to be had: only what the program calls.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Windows
Imports GaldeLio.MyriadDatabaseCore5

Namespace GaldeLio.MyriadDatabaseCore5

    Public Enum LoginReasonEnum
        Startup
        UserRequest
    End Enum

    ''' <summary>What the database layer asks of the program that hosts it.</summary>
    Public Interface IAppCallback
    End Interface

    Public Class EventNotifier
    End Class

    ''' <summary>A window that is told when the user logs in and out.</summary>
    Public Interface IMainWindowBasic
        Sub ProcessUserLogin(newUser As MyriadUser)
        Sub ProcessUserLoggingOut(loggingOutUser As MyriadUser)
        Sub ProcessUserLoggedOut()
        Sub SetupWindow()
    End Interface

    Public Class MediaItemPreferences
        Public Property HomeItemMediaId As Integer
    End Class

    Public Class SmoothEditPreferences
        Public Property OpenFullEditOnLoad As Boolean
        Public Property SetFocusToMediaContentOnLoad As Boolean
    End Class

    Public Class PlayerPreferences
        Public Property AlwaysShowTransportControls As Boolean
        Public Property PreventRunningMediaBeingClosed As Boolean
        Public Property ShowCurrentVolume As Boolean
        Public Property ShowLargeCurrentVolume As Boolean
        Public Property ShowCurrentVolumeMiniPlayers As Boolean
        Public Property ShowLargeCurrentVolumeMiniPlayers As Boolean
        Public Property ShowPictures As Boolean
        Public Property ShowVuBars As Boolean
        Public Property ShowWaveForm As Boolean
    End Class

    Public Class RecorderPreferences
        Public Property UseLevelTrigger As Boolean
        Public Property LevelTriggerPercent As Integer
        Public Property ShowVuBars As Boolean
        Public Property DetailedView As Boolean
        Public Property ShowWaveForm As Boolean
    End Class

    Public Class LayoutPreferences
        Public Property ShowLargeFonts As Boolean
        Public Property UseFlatterAppearance As Boolean
    End Class

    Public Class GeneralPreferences
        Public Property HideOSWarningMessage As Boolean
    End Class

    ''' <summary>A user's desktop preferences, stored as XML in a folder named after the user.</summary>
    Public Class Preferences
        Private Const FILENAME As String = "Preferences.xml"
        Private _Filename As String

        Public Property MediaItems As New MediaItemPreferences
        Public Property SmoothEdit As New SmoothEditPreferences
        Public Property Players As New PlayerPreferences
        Public Property Recorders As New RecorderPreferences
        Public Property Layout As New LayoutPreferences
        Public Property General As New GeneralPreferences

        ''' <summary>Nothing when the user's folder can't be made; new preferences when no file can be read.</summary>
        Public Shared Function LoadUserPreferences(loginName As String, usersFolder As String, silentMode As Boolean) As Preferences
            Dim folder = Path.Combine(usersFolder, loginName)
            Dim result As Preferences = Nothing
            Try
                Directory.CreateDirectory(folder)
                Dim file = Path.Combine(folder, FILENAME)
                If IO.File.Exists(file) Then
                    Using stream = IO.File.OpenRead(file)
                        result = CType(New DataContractSerializer(GetType(Preferences)).ReadObject(stream), Preferences)
                    End Using
                End If
            Catch ex As IOException
                GaldeLio.Common5.ReportError($"loading the preferences of '{loginName}'", ex, silentMode)
                If Not Directory.Exists(folder) Then Return Nothing
            Catch ex As SerializationException
            End Try
            If result Is Nothing Then result = New Preferences
            result._Filename = Path.Combine(folder, FILENAME)
            Return result
        End Function

        Public Function SavePreferences(silentMode As Boolean) As Boolean
            If String.IsNullOrEmpty(_Filename) Then Return False
            Try
                Using stream = File.Create(_Filename)
                    Call New DataContractSerializer(GetType(Preferences)).WriteObject(stream, Me)
                End Using
                Return True
            Catch ex As Exception
                GaldeLio.Common5.ReportError($"saving the preferences to '{_Filename}'", ex, silentMode)
                Return False
            End Try
        End Function

        Public Sub SendPreferenceMetrics()
            Dim properties As New Dictionary(Of String, String) From {
                {"ShowLargeFonts", Layout.ShowLargeFonts.ToString()}, {"UseFlatterAppearance", Layout.UseFlatterAppearance.ToString()}}
            Call New GaldeLio.Common5.Metrics.ObjectWatcher(Me).TrackEvent("Preferences", properties, Nothing)
        End Sub
    End Class

    Public Class MyriadItemTypeDetailsClass
    End Class

End Namespace

Namespace GaldeLio.Common5.Metrics

    ''' <summary>Watches a window and records what the user did with it.</summary>
    Public Class WindowWatcher
        Private ReadOnly _Watcher As ObjectWatcher

        Public Sub New(window As Window)
            _Watcher = New ObjectWatcher(window)
        End Sub

        Public Sub UserClickedOk()
            _Watcher.TrackEvent("Window.Ok", Nothing, Nothing)
        End Sub

        Public Sub UserClickedCancel()
            _Watcher.TrackEvent("Window.Cancel", Nothing, Nothing)
        End Sub
    End Class

End Namespace

Namespace GaldeLio.Common5

    Public Class ObservableDictionary(Of TKey, TValue)
        Inherits Dictionary(Of TKey, TValue)
        Implements Specialized.INotifyCollectionChanged

        Public Event CollectionChanged As Specialized.NotifyCollectionChangedEventHandler Implements Specialized.INotifyCollectionChanged.CollectionChanged

        Public Overloads Sub Clear()
            MyBase.Clear()
            RaiseEvent CollectionChanged(Me, New Specialized.NotifyCollectionChangedEventArgs(Specialized.NotifyCollectionChangedAction.Reset))
        End Sub

        Public Sub AddRange(items As IDictionary(Of TKey, TValue))
            For Each pair In items
                MyBase.Add(pair.Key, pair.Value)
            Next
            RaiseEvent CollectionChanged(Me, New Specialized.NotifyCollectionChangedEventArgs(Specialized.NotifyCollectionChangedAction.Reset))
        End Sub
    End Class

End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.SmartInfo

    ''' <summary>One smart-info engine per station, made on first request by GetNewEngine.</summary>
    Public Class SmartInfoEngines
        Private ReadOnly _Engines As New Dictionary(Of Integer, SmartInfoEngine)
        Private ReadOnly _DownloadInformation As Boolean

        Public Sub New(database As MyriadDatabaseBase, settings As DatabaseSettings.SmartInfoSettings, downloadInformation As Boolean)
            MyriadDatabaseBasic = database
            Me.Settings = settings
            _DownloadInformation = downloadInformation
        End Sub

        Public ReadOnly Property MyriadDatabaseBasic As MyriadDatabaseBase
        Public ReadOnly Property Settings As DatabaseSettings.SmartInfoSettings

        Public Function GetEngine(stationId As Integer, silentMode As Boolean) As SmartInfoEngine
            SyncLock _Engines
                Dim engine As SmartInfoEngine = Nothing
                If Not _Engines.TryGetValue(stationId, engine) Then
                    engine = GetNewEngine(MyriadDatabaseBasic, stationId, Settings, _DownloadInformation, silentMode)
                    _Engines.Add(stationId, engine)
                End If
                Return engine
            End SyncLock
        End Function

        Protected Overridable Function GetNewEngine(database As MyriadDatabaseBase, stationId As Integer, settings As DatabaseSettings.SmartInfoSettings, downloadInformation As Boolean, silentMode As Boolean) As SmartInfoEngine
            Return New SmartInfoEngine(database, stationId, settings, downloadInformation, silentMode)
        End Function
    End Class

    ''' <summary>Finds the smart information for the item on display; SmartInfo holds the last found.</summary>
    Public Class SmartInfoEngine
        Public Sub New(database As MyriadDatabaseBase, stationId As Integer, settings As DatabaseSettings.SmartInfoSettings, downloadInformation As Boolean, silentMode As Boolean)
            Me.StationId = stationId
        End Sub

        Public ReadOnly Property StationId As Integer
        Public Property SmartInfo As SmartInfoItem

        Public Function DisplayMediaItemAsync(item As MyriadMediaEngineCore5.MediaItem, displayImmediately As Boolean, ct As System.Threading.CancellationToken, silentMode As Boolean) As Task(Of SmartInfoItem)
            Return DisplayMediaItemInternalAsync(New SmartInfoItem, item, displayImmediately, ct, silentMode)
        End Function

        Public Function DisplayLogItemAsync(item As LogItem, displayImmediately As Boolean, ct As System.Threading.CancellationToken, silentMode As Boolean) As Task(Of SmartInfoItem)
            Return DisplayLogItemInternalAsync(New SmartInfoItem, StationId, item, displayImmediately, ct, silentMode)
        End Function

        Protected Overridable Function DisplayMediaItemInternalAsync(itemInfo As SmartInfoItem, item As MyriadMediaEngineCore5.MediaItem, displayImmediately As Boolean, ct As System.Threading.CancellationToken, silentMode As Boolean) As Task(Of SmartInfoItem)
            Return Task.FromResult(SmartInfo)
        End Function

        Protected Overridable Function DisplayLogItemInternalAsync(itemInfo As SmartInfoItem, stationId As Integer, item As LogItem, displayImmediately As Boolean, ct As System.Threading.CancellationToken, silentMode As Boolean) As Task(Of SmartInfoItem)
            Return Task.FromResult(SmartInfo)
        End Function
    End Class

End Namespace

Namespace GaldeLio.MyriadDatabaseCore5

    Public Class DesktopAppShared
        Public Shared Function GetWindowTitle() As String
            Return $"{AppDomain.CurrentDomain.FriendlyName}"
        End Function
    End Class

    Public Class HelperWpf
        ''' <summary>Moves the window back inside the virtual screen when it lies outside it.</summary>
        Public Shared Sub EnsureWindowIsOnScreen(window As Window)
            window.Left = Math.Max(SystemParameters.VirtualScreenLeft, Math.Min(window.Left, SystemParameters.VirtualScreenLeft + SystemParameters.VirtualScreenWidth - window.Width))
            window.Top = Math.Max(SystemParameters.VirtualScreenTop, Math.Min(window.Top, SystemParameters.VirtualScreenTop + SystemParameters.VirtualScreenHeight - window.Height))
        End Sub

        Public Shared Sub CenterOverElement(window As Window, element As FrameworkElement)
            If element Is Nothing OrElse Not element.IsVisible Then
                window.WindowStartupLocation = WindowStartupLocation.CenterOwner
                Exit Sub
            End If
            Dim centre = element.PointToScreen(New Point(element.ActualWidth / 2, element.ActualHeight / 2))
            window.WindowStartupLocation = WindowStartupLocation.Manual
            window.Left = centre.X - window.Width / 2
            window.Top = centre.Y - window.Height / 2
        End Sub
    End Class

End Namespace
