' Manages the client proxies for the remote edit server's data and media services, the login that
' creates them, and a timer-driven connectivity check. DoRemoteLogin builds and connects the data
' client, stores the returned session id, builds the media client, and records the connection
' details only once both clients exist. After StartTimer, each 5-second tick pings the server if
' nothing has been communicated for over 30 seconds. Three consecutive failed pings raise
' PingTimeout and leave the timer stopped. ShutDown stops the timer and closes both clients,
' falling back to Abort if closing throws.
Imports GaldeLio.MyriadDatabaseCore5
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Threading
Imports GaldeLio.MyriadRemote5.Core

Public Class RemoteServerConnection
    Implements INotifyPropertyChanged

#Region "INPC"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub
#End Region

#Region "Events"
    Public Delegate Sub PingTimeoutEventHandler(sender As Object, e As EventArgs)
    Public Event PingTimeout As PingTimeoutEventHandler
    Public Delegate Sub ConnectionRequestExceptionEventHandler(sender As Object, e As Exception)
    Public Event ConnectionRequestException As ConnectionRequestExceptionEventHandler
#End Region

#Region "Properties"

    Private _RemoteSessionId As String = String.Empty
    ''' <summary>
    ''' The sessionId of the connection to the server as returned by the call to Connect, or StartNewSession
    ''' </summary>
    ''' <returns></returns>
    Public Property RemoteSessionId As String
        Get
            Return _RemoteSessionId
        End Get
        Set(value As String)
            ' A field that is Nothing always takes the new value; otherwise the value and the
            ' change notification only happen when Equals reports a different string, so assigning
            ' the same id twice raises one notification.
            If _RemoteSessionId Is Nothing OrElse Not _RemoteSessionId.Equals(value) Then
                _RemoteSessionId = value
                NotifyPropertyChanged("RemoteSessionId")
            End If
        End Set
    End Property

    Private _RemoteDataClient As RESDataClient.RemoteEditServerClient
    ''' <summary>
    ''' The RemoteEditServerClient
    ''' </summary>
    ''' <returns></returns>
    Public Property RemoteDataClient As RESDataClient.RemoteEditServerClient
        Get
            Return _RemoteDataClient
        End Get
        Set(value As RESDataClient.RemoteEditServerClient)
            ' As with the session id, an unset field always takes the value, and an Equals-equal
            ' client is ignored without notifying.
            If _RemoteDataClient Is Nothing OrElse Not _RemoteDataClient.Equals(value) Then
                _RemoteDataClient = value
                NotifyPropertyChanged("RemoteDataClient")
            End If
        End Set
    End Property

    Private _RemoteMediaFileClient As RESMediaClient.RemoteMediaFileProviderClient
    ''' <summary>
    ''' The RemoteMediaFileProviderClient
    ''' </summary>
    ''' <returns></returns>
    Public Property RemoteMediaFileClient As RESMediaClient.RemoteMediaFileProviderClient
        Get
            Return _RemoteMediaFileClient
        End Get
        Set(value As RESMediaClient.RemoteMediaFileProviderClient)
            If _RemoteMediaFileClient Is Nothing OrElse Not _RemoteMediaFileClient.Equals(value) Then
                _RemoteMediaFileClient = value
                NotifyPropertyChanged("RemoteMediaFileClient")
            End If
        End Set
    End Property

    Private _ServerSettings As RESDataClient.RESSettingsServerProperties
    ''' <summary>
    ''' The Settings for the currently connected server.
    ''' </summary>
    ''' <returns></returns>
    Public Property ServerSettings As RESDataClient.RESSettingsServerProperties
        Get
            Return _ServerSettings
        End Get
        Set(value As RESDataClient.RESSettingsServerProperties)
            ' Unlike the other properties, this setter raises no PropertyChanged, so bindings on
            ' ServerSettings will not see reassignment.
            _ServerSettings = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Either returns True or throws; no path returns False, so callers must handle exceptions
    ''' rather than test the result.
    ''' </summary>
    Friend Function DoRemoteLogin(details As ConnectionDetails) As Boolean
        Try
            Try

                Dim dataClient As New RESDataClient.RemoteEditServerClient("WSHttpBinding_IRemoteEditServer")
                With dataClient
                    ' The endpoint keeps the headers configured for the named binding but replaces
                    ' the address with the control base path plus "/MyriadRES5" and expects the
                    ' server certificate's DNS identity from the shared constant.
                    .Endpoint.Address = New EndpointAddress(New Uri($"{details.ControlConnectionBasePath}/MyriadRES5"), EndpointIdentity.CreateDnsIdentity(MyriadRemote5Shared.RESX509Identity), .Endpoint.Address.Headers)
                    .ClientCredentials.UserName.UserName = details.Username
                    .ClientCredentials.UserName.Password = details.PasswordPlain
                    With .InnerChannel
                        ' The operation timeout is cut to 5 seconds only around Connect, so an
                        ' unreachable server fails fast; normal calls get the original timeout
                        ' back afterwards.
                        Dim timeout = .OperationTimeout
                        .OperationTimeout = TimeSpan.FromSeconds(5)
                        RemoteSessionId = dataClient.Connect()
                        .OperationTimeout = timeout
                    End With
                End With
                ' The new client is stored only after Connect succeeds, so a failed Connect never
                ' replaces a previously stored client.
                RemoteDataClient = dataClient

                Dim mediaClient As New RESMediaClient.RemoteMediaFileProviderClient("BasicHttpBinding_IRemoteMediaFileProvider")
                With mediaClient
                    ' Only the address changes here; identity and headers come from the configured
                    ' binding.
                    .Endpoint.Address = New EndpointAddress(New Uri($"{details.MediaConnectionBasePath}/MyriadMedia5"), .Endpoint.Address.Identity, .Endpoint.Address.Headers)
                End With
                RemoteMediaFileClient = mediaClient

                ' Set last, so CurrentConnectionDetails only ever holds details of a completed
                ' login.
                CurrentConnectionDetails = details

                Return True

            Catch ex As TimeoutException
                ' The rewritten timeout and endpoint exceptions are thrown from inside the outer
                ' Try, so they also reach the outer Catch below and are reported with the
                ' friendlier message.
                Throw New TimeoutException($"A Timeout occurred while attempting to connect to the Myriad Remote Edit Server at '{details.ServerAddress}'.{Environment.NewLine}{Environment.NewLine}Check that Myriad Remote Edit Server is running on the Server.")
            Catch ex As EndpointNotFoundException
                Throw New EndpointNotFoundException($"The Server Address '{details.ServerAddress}' could not be resolved.  Check the spelling of the Server Address, and that it is reachable on the network.")
            End Try
        Catch ex As Exception
            ' Every failure is reported, the session id is cleared and any stored clients are
            ' aborted before the exception is rethrown unchanged.
            ReportError("logging into the Remote Edit Server", ex, True)
            RemoteSessionId = ""
            If RemoteDataClient IsNot Nothing Then RemoteDataClient.Abort()
            If RemoteMediaFileClient IsNot Nothing Then RemoteMediaFileClient.Abort()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The setter is private, so DoRemoteLogin is the only code here that changes the details.
    ''' </summary>
    Friend Property CurrentConnectionDetails As ConnectionDetails
        Get
            Return _CurrentConnectionDetails
        End Get
        Private Set(value As ConnectionDetails)
            If _CurrentConnectionDetails Is Nothing OrElse Not _CurrentConnectionDetails.Equals(value) Then
                _CurrentConnectionDetails = value
                NotifyPropertyChanged("CurrentConnectionDetails")
            End If
        End Set
    End Property

    Private _CurrentConnectionDetails As ConnectionDetails

#Region "Monitoring"
    Public Sub New()
        ' The timer is only created here; nothing ticks until StartTimer is called.
        _PeriodicTimer = New Windows.Threading.DispatcherTimer With {.Interval = TimeSpan.FromSeconds(5)}
    End Sub

    ''' <summary>
    ''' Starts the periodic ping timer.
    ''' </summary>
    Public Sub StartTimer()
        _PeriodicTimer.Start()
    End Sub

    Private WithEvents _PeriodicTimer As Windows.Threading.DispatcherTimer

    ''' <summary>
    ''' Represents if the Periodic Pinging should occur
    ''' </summary>
    ''' <returns></returns>
    Public Property IsPeriodicPingEnabled As Boolean
        Get
            Return _IsPeriodicPingEnabled
        End Get
        Set(value As Boolean)
            If Not _IsPeriodicPingEnabled.Equals(value) Then
                _IsPeriodicPingEnabled = value
                NotifyPropertyChanged("IsPeriodicPingEnabled")
            End If
        End Set
    End Property

    Private _IsPeriodicPingEnabled As Boolean = True
    ''' <summary>
    ''' Starts at Date.MinValue, so the first tick after StartTimer always pings unless
    ''' UpdateLastCommunicatedTime ran first.
    ''' </summary>
    Private _LastCommunicatedUtc As Date
    Private _PingFailedCount As Integer

    ''' <summary>
    ''' Sets the LastCommunicatedTime to the current time
    ''' </summary>
    Friend Sub UpdateLastCommunicatedTime()
        ' Each call restarts the 30-second quiet window, deferring the next ping.
        _LastCommunicatedUtc = Date.UtcNow
    End Sub

    Public Sub ThrowRequestException(ex As Exception)
        ' Despite the name nothing is thrown; subscribers simply receive the exception through the
        ' event.
        RaiseEvent ConnectionRequestException(Me, ex)
    End Sub

    Private Async Sub _PeriodicTimer_Tick(sender As Object, e As EventArgs) Handles _PeriodicTimer.Tick
        ' Stopping first keeps a slow ping from overlapping the next tick; the timer is restarted
        ' at the end unless Ping returned False.
        _PeriodicTimer.Stop()
        If IsPeriodicPingEnabled AndAlso Date.UtcNow - _LastCommunicatedUtc > TimeSpan.FromSeconds(30) Then
            'its been at least 30 seconds since the last attempted communication with the server, call a Ping to ensure they are still available.
            If Not Await Ping() Then Exit Sub
        End If
        _PeriodicTimer.Start()
    End Sub

    ''' <summary>
    ''' Actively Tests the RemoteDataClient for connectivity.
    ''' </summary>
    ''' <returns></returns>
    Private Async Function Ping() As Task(Of Boolean)
        Try
            Dim pingTask = RemoteDataClient.PingAsync()
            ' The ping races a 5-second delay; if the delay wins the ping is left running and its
            ' outcome is ignored.
            Dim completedTask As Task = Await Task.WhenAny(pingTask, Task.Delay(5000))
            If completedTask Is pingTask Then
                ' A refused or broken connection faults the ping: awaiting it takes that to the
                ' Catch, where it counts as a failure.
                Await pingTask
                ' A success resets the counter, so only consecutive failures count towards the
                ' limit of three.
                Interlocked.Exchange(_PingFailedCount, 0)
                _PeriodicTimer.Start()
                UpdateLastCommunicatedTime()
            Else
                ' On the first and second failures the method still returns True, so the tick
                ' restarts the timer; because the timestamp was not updated, the next tick about 5
                ' seconds later pings again. For example, failures at 0, 5 and 10 seconds raise
                ' PingTimeout on the third.
                If Interlocked.Increment(_PingFailedCount) >= 3 Then
                    RaiseEvent PingTimeout(Me, EventArgs.Empty)
                    Return False
                End If
            End If
        Catch ex As Exception
            ' A faulted ping counts the same way as a timed-out one.
            If Interlocked.Increment(_PingFailedCount) >= 3 Then
                RaiseEvent PingTimeout(Me, EventArgs.Empty)
                Return False
            End If
        End Try
        Return True
    End Function

#End Region

    Public Sub ShutDown()
        ' Stopped first so no ping runs while the clients are being closed.
        _PeriodicTimer.Stop()
        Try
            ' Wait(5000) returns without throwing if closing takes longer, so the Abort fallback
            ' only runs when Disconnect or Close throws.
            Task.Run(
                Sub()
                    If RemoteDataClient IsNot Nothing Then RemoteDataClient.Disconnect()
                    If RemoteMediaFileClient IsNot Nothing Then RemoteMediaFileClient.Close()
                End Sub).Wait(5000)
        Catch ex As Exception
            ' Each Abort has its own empty Catch, so a missing client or a failing Abort does not
            ' stop the other client being aborted.
            Try
                RemoteDataClient.Abort()
            Catch
            End Try
            Try
                RemoteMediaFileClient.Abort()
            Catch
            End Try
        End Try
    End Sub

End Class
