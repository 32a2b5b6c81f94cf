Imports GaldeLio.Common5.Logging1
Imports GaldeLio.MyriadCore5.Tools._Extensions
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.DatabaseSettings
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadPlayoutCore5.SmartInfo
Imports System.Threading

''' <summary>
''' A SmartInfo engine that does not look items up locally. Instead it asks the remote server
''' connection for smart info and stores the answer in the inherited SmartInfo property.
''' </summary>
Public Class SmartInfoEngineRemote
    Inherits SmartInfoEngine

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' This holds the same object passed to the constructor, converted from MyriadDatabaseBase. If
    ''' the object is not a MyriadDatabaseEmulator, construction fails with a cast exception.
    ''' </summary>
    Dim _MyriadDatabaseEmulator As MyriadDatabaseEmulator
#Enable Warning IDE1006 ' Naming Styles

    Public Sub New(database As MyriadDatabaseBase, stationId As Integer, settings As SmartInfoSettings, silentMode As Boolean)
        MyBase.New(database, stationId, settings, True, silentMode)
        _MyriadDatabaseEmulator = database
    End Sub

    ''' <summary>
    ''' Unless displayImmediately is set, waits 750 ms first. It then fetches smart info for
    ''' item.MediaId from the remote data client, stores it in SmartInfo and returns it. A missing
    ''' itemInfo returns Nothing without any request being made.
    ''' </summary>
    Protected Overloads Overrides Async Function DisplayMediaItemInternalAsync(itemInfo As SmartInfoItem, item As MediaItem, displayImmediately As Boolean, ct As CancellationToken, silentMode As Boolean) As Task(Of SmartInfoItem)
        EnterMethod()

        If itemInfo Is Nothing Then
            ExitMethod("No itemInfo suppled")
            Return Nothing
        End If

        'Need to delay this
        If Not displayImmediately Then
            Try
                ' Cancellation during the delay is rethrown. Any other exception from the delay is
                ' swallowed and processing continues.
                Await Task.Delay(750, ct)
            Catch ex As OperationCanceledException
                ExitMethod("Cancel requested during delay")
                Throw
            Catch ex As Exception

            End Try

        End If

        If ct.IsCancellationRequested Then
            ExitMethod("Cancel requested")
            ct.ThrowIfCancellationRequested()
        End If

        Try
            Dim searchResult = Await _MyriadDatabaseEmulator.ServerConnection.RemoteDataClient.ReadSmartInfoForMediaItemAsync(item.MediaId)


            ' The token is checked again after the await, so a result arriving after cancellation
            ' is never stored.
            If ct.IsCancellationRequested Then
                ExitMethod("Cancel requested")
                ct.ThrowIfCancellationRequested()
            End If

            Me.SmartInfo = searchResult
        Catch ex As OperationCanceledException
            Throw
        Catch ex As Exception
            ' Failures are passed to the connection's ThrowRequestException. If that call returns,
            ' the method logs and returns Nothing.
            _MyriadDatabaseEmulator.ServerConnection.ThrowRequestException(ex)
            ExitMethod("Failed")
            Return Nothing
        End Try

        ExitMethod("Success")
        Return Me.SmartInfo
    End Function

    ''' <summary>
    ''' Same flow as the media-item version, except that the lookup is keyed by the log item's
    ''' Reference.
    ''' </summary>
    Protected Overrides Async Function DisplayLogItemInternalAsync(itemInfo As SmartInfoItem, stationId As Integer, item As LogItem, displayImmediately As Boolean, ct As CancellationToken, silentMode As Boolean) As Task(Of SmartInfoItem)
        EnterMethod()

        If itemInfo Is Nothing Then
            ExitMethod("No itemInfo suppled")
            Return Nothing
        End If

        'Need to delay this
        If Not displayImmediately Then
            Try
                Await Task.Delay(750, ct)
            Catch ex As OperationCanceledException
                ExitMethod("Cancel requested during delay")
                Throw
            Catch ex As Exception

            End Try

        End If

        If ct.IsCancellationRequested Then
            ExitMethod("Cancel requested")
            ct.ThrowIfCancellationRequested()
        End If

        ' When Reference is zero or negative, no request is made. In that case the current
        ' SmartInfo value is returned unchanged, which may be left over from an earlier call.
        If item.Reference > 0 Then
            Try
                Dim searchResult = Await _MyriadDatabaseEmulator.ServerConnection.RemoteDataClient.ReadSmartInfoForLogItemAsync(item.Reference)

                If ct.IsCancellationRequested Then
                    ExitMethod("Cancel requested")
                    ct.ThrowIfCancellationRequested()
                End If

                Me.SmartInfo = searchResult
            Catch ex As OperationCanceledException
                Throw
            Catch ex As Exception
                _MyriadDatabaseEmulator.ServerConnection.ThrowRequestException(ex)
                ExitMethod("Failed")
                Return Nothing
            End Try
        End If

        ExitMethod("Success")
        Return Me.SmartInfo
    End Function
End Class
