' Exposes media-library operations by forwarding each request to the remote data client held by a
' RemoteServerConnection, which must be set through ServerConnection before any method runs. Every
' operation follows the same path. It calls the client, then records the successful contact with
' UpdateLastCommunicatedTime, and on any exception hands it to ThrowRequestException. When that
' handler returns instead of throwing, the method falls through to a default result such as
' Nothing, False, zero or an empty string. The range reads, the ID-list reads and the search also
' time the remote call and report counts through one shared ObjectWatcher.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports GaldeLio.Common5
Imports GaldeLio.Common5.Metrics
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.Multimedia5

''' <summary>
''' Implements IMedia as a thin remote adapter. Its only fields are the connection and the telemetry
''' watcher, so it keeps no media data between calls.
''' </summary>
Public Class RemoteMediaConnection
    Implements INotifyPropertyChanged
    Implements IMedia

    ' Metrics

#Region " Properties and fields "

    Public Event PropertyChanged As PropertyChangedEventHandler _
        Implements INotifyPropertyChanged.PropertyChanged

    ' Metrics
    Private ReadOnly _ObjectWatcher As New ObjectWatcher(Me)

    ''' <summary>
    ''' Raises PropertyChanged with the given name, so callers must pass the exact property name, as
    ''' the ServerConnection setter does, for bound listeners to match it.
    ''' </summary>
    Protected Friend Sub NotifyPropertyChanged(propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub

    ''' <summary>
    ''' Declared WithEvents, so any Handles clauses for the connection's events follow the field
    ''' when ServerConnection assigns a new value.
    ''' </summary>
    Private WithEvents _ServerConnection As RemoteServerConnection

    Public Property ServerConnection() As RemoteServerConnection
        Get
            Return _ServerConnection
        End Get
        Set(value As RemoteServerConnection)
            ' When the field is Nothing the value is stored and the notification raised, even if
            ' the new value is also Nothing. Otherwise Equals decides, so assigning an equal
            ' connection raises nothing.
            If _ServerConnection Is Nothing OrElse Not _ServerConnection.Equals(value) Then
                _ServerConnection = value
                NotifyPropertyChanged("ServerConnection")
            End If
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Overload with stationId, trying to keep all methods aligned.
    ''' </summary>
    ''' <param name="mediaId">Media ID to read.</param>
    ''' <param name="attributesStationId">Station ID (?)</param>
    ''' <param name="additionalInfo">Additional info.</param>
    ''' <param name="useReadCache">Indicates if read cache should be used.</param>
    ''' <param name="silentMode">Indicates if requests should be sent in silent mode.</param>
    ''' <returns>Media item.</returns>
    Public Function ReadItem(mediaId As Integer, attributesStationId As Integer, additionalInfo As MediaItem.AdditionalInfoEnum, useReadCache As Boolean, silentMode As Boolean) As MediaItem Implements IMedia.ReadItem
        ' attributesStationId and silentMode are taken to satisfy IMedia but are not forwarded;
        ' only the ID, the info level and the cache choice reach the request.
        Return ReadItemInternal(mediaId, additionalInfo, useReadCache)
    End Function

    ''' <summary>
    ''' Replacement for GetMediaItem for use throughout RVT
    ''' </summary>
    ''' <param name="mediaId">Media ID to read.</param>
    ''' <param name="silentMode">Indicates if requests should be sent in silent mode.</param>
    ''' <returns>Media item.</returns>
    Public Function ReadItem(mediaId As Integer, silentMode As Boolean) As MediaItem
        ' Asks for no additional info and allows the read cache; silentMode is not used.
        Return ReadItemInternal(mediaId, MediaItem.AdditionalInfoEnum.None, True)
    End Function

    ''' <summary>
    ''' Reads a media item with all additional info.
    ''' </summary>
    ''' <param name="mediaId">Media ID to read.</param>
    ''' <param name="silentMode">Indicates if requests should be sent in silent mode.</param>
    ''' <returns>Media item.</returns>
    Public Function ReadEntireItem(mediaId As Integer, silentMode As Boolean) As MediaItem
        ' Same path as the short ReadItem, but it requests AdditionalInfoEnum.All with the cache
        ' enabled.
        Return ReadItemInternal(mediaId, MediaItem.AdditionalInfoEnum.All, True)
    End Function

    ''' <summary>
    ''' Obsolete but remains for legacy reasons.
    ''' </summary>
    ''' <param name="mediaId">Media ID to read.</param>
    ''' <param name="additionalInfo">Additional info.</param>
    ''' <param name="silentMode">Indicates if requests should be sent in silent mode.</param>
    ''' <param name="useReadCache">Indicates if read cache should be used.</param>
    ''' <returns>Media item.</returns>
    <Obsolete("Consider using new ReadItem overload with stationId parameter, or Read")>
    Public Function ReadItem(mediaId As Integer, Optional additionalInfo As MediaItem.AdditionalInfoEnum = MediaItem.AdditionalInfoEnum.None, Optional silentMode As Boolean = False, Optional useReadCache As Boolean = True) As MediaItem
        ' The parameter order here is silentMode and then useReadCache, which is the reverse of
        ' the IMedia overload, so positional callers must follow this order.
        Return ReadItemInternal(mediaId, additionalInfo, useReadCache)
    End Function

    ''' <summary>
    ''' Private read item method
    ''' </summary>
    Private Function ReadItemInternal(mediaId As Integer, additionalInfo As GaldeLio.MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum, useReadCache As Boolean) As MediaItem
        ' Stays Nothing if the request fails and ThrowRequestException returns without throwing.
        Dim retval As MediaItem = Nothing

        Try
            ' The third argument is fixed at True, whatever silentMode the public overload
            ' received.
            retval = _ServerConnection.RemoteDataClient.ReadMediaItem(mediaId, additionalInfo, True, useReadCache)
            ' Only reached when the read succeeds, so the last-communicated time moves only after
            ' successful round trips.
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            ' Every exception type, not only service faults, is routed here, and this call decides
            ' whether the caller sees an exception.
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Obsolete but remains for legacy reasons.
    ''' </summary>
    <Obsolete("Consider using new ReadItemsRangeAsync with attributesStationId parameter")>
    Public Function ReadItemsRange(firstMediaId As Integer, lastMediaId As Integer, populateMissingSequences As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum, Optional silentMode As Boolean = False) As MediaItems
        Dim retval As MediaItems = Nothing

        Try
            ' The stopwatch brackets only the remote call, so timeTakenDuration excludes building
            ' the MediaItems collection and the telemetry work.
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Dim items As List(Of MediaItem) = _ServerConnection.RemoteDataClient.ReadMediaItemsRange(firstMediaId, lastMediaId, populateMissingSequences, additionalInfo, True)
            sw.Stop()
            retval = New MediaItems(items)

            ' numberItemsRequested treats the range as inclusive: first 10 and last 14 give 14 -
            ' 10 + 1 = 5, set beside how many items actually came back. Elapsed milliseconds are
            ' widened from Long to Double.
            Dim doubleProperties As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", sw.ElapsedMilliseconds},
                {"numberItemsRequested", lastMediaId - firstMediaId + 1},
                {"numberItemsReturned", retval.Count}
            }

            ' Logged under the same ReadItems event name as the ID-list reads, with the info level
            ' sent as its enum name.
            _ObjectWatcher.TrackEvent("ReadItems", GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString), doubleProperties)

            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Reads multiple items.
    ''' </summary>
    ''' <param name="mediaIds">Media IDs.</param>
    ''' <param name="attributesStationId">Station ID.</param>
    ''' <param name="populateMissingItems">Indicates if missing sequences should be populated.</param>
    ''' <param name="additionalInfo">Additional info.</param>
    ''' <param name="silentMode">Silent mode.</param>
    ''' <returns>Found Media items.</returns>
    <Obsolete("This method is obsolete, Call ReadItemsAsync instead.")>
    Public Function ReadItems(mediaIds As List(Of Integer), attributesStationId As Integer, populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum, silentMode As Boolean) As MediaItems
        ' attributesStationId and silentMode are dropped, and the last argument to
        ' ReadItemsInternal is always True.
        Return ReadItemsInternal(mediaIds, populateMissingItems, additionalInfo, True)
    End Function

    ''' <summary>
    ''' Overload to use when stationId is not applicable.
    ''' Obsolete but remains for legacy reasons.
    ''' </summary>
    <Obsolete("Consider using new ReadItems with attributesStationId parameter")>
    Public Function ReadItems(mediaIds As List(Of Integer), populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum, Optional silentMode As Boolean = False) As MediaItems
        Return ReadItemsInternal(mediaIds, populateMissingItems, additionalInfo, True)
    End Function

    ''' <summary>
    ''' Synchronous counterpart of ReadItemsInternalAsync with identical telemetry.
    ''' numberItemsRequested is the list length, so duplicate IDs in mediaIds count once per
    ''' occurrence.
    ''' </summary>
    Private Function ReadItemsInternal(mediaIds As List(Of Integer), populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum, silentMode As Boolean) As MediaItems
        Dim retval As MediaItems = Nothing

        Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Dim items As List(Of MediaItem) = _ServerConnection.RemoteDataClient.ReadMediaItems(mediaIds, populateMissingItems, additionalInfo, True)
            sw.Stop()
            retval = New MediaItems(items)

            Dim doubleProperties As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", sw.ElapsedMilliseconds},
                {"numberItemsRequested", mediaIds.Count},
                {"numberItemsReturned", retval.Count}
            }

            _ObjectWatcher.TrackEvent("ReadItems", GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString), doubleProperties)

            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    Public Function GetItemFilename(mediaId As Integer, formatType As Multimedia5.AudioFormat.FormatTypeEnum) As String Implements IMedia.GetItemFilename
        ' Starts as an empty string, which is what comes back if the lookup fails and the handler
        ' does not throw.
        Dim retval As String = String.Empty

        Try
            retval = _ServerConnection.RemoteDataClient.GetMediaItemFilename(mediaId, formatType)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    Public Function FindFirstAvailableIdByItemType(itemType As MyriadItemTypes, isSweeper As Boolean, useReservationSystem As Boolean, silentMode As Boolean) As Integer Implements IMedia.FindFirstAvailableIdByItemType
        ' Left at 0 if the request fails and ThrowRequestException does not throw.
        Dim retval As Integer

        Try
            retval = _ServerConnection.RemoteDataClient.FindFirstAvailableMediaIdByItemType(itemType, isSweeper, useReservationSystem, True)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Flags default to CalculateMissingFields and go straight to the server with the info level.
    ''' The Boolean comes from the server, or stays False after a failure that is not rethrown.
    ''' </summary>
    Public Function WriteItem(mediaItem As MediaItem, Optional additionalInfo As MediaItem.AdditionalInfoEnum = MediaItem.AdditionalInfoEnum.None, Optional flags As MyriadMedia.WriteMediaItemFlags = MyriadMedia.WriteMediaItemFlags.CalculateMissingFields) As Boolean
        Dim retval As Boolean

        Try
            retval = _ServerConnection.RemoteDataClient.WriteMediaItem(mediaItem, additionalInfo, flags)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    Public Function ReadMediaRangeForId(mediaId As Integer) As MediaRange
        ' Returned as Nothing when the request fails without a rethrow.
        Dim retVal As MediaRange = Nothing

        Try
            retVal = _ServerConnection.RemoteDataClient.ReadMediaRangeForId(mediaId)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Reads a range of items.
    ''' </summary>
    Public Async Function ReadItemsRangeAsync(firstMediaId As Integer, lastMediaId As Integer, attributesStationId As Integer, populateMissingSequences As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum, silentMode As Boolean) As Threading.Tasks.Task(Of MediaItems)
        ' Async form of ReadItemsRange with the same inclusive-range count and ReadItems
        ' telemetry. attributesStationId and silentMode are accepted but not sent.
        Dim retval As MediaItems = Nothing

        Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Dim items As List(Of MediaItem) = Await _ServerConnection.RemoteDataClient.ReadMediaItemsRangeAsync(firstMediaId, lastMediaId, populateMissingSequences, additionalInfo, True)
            sw.Stop()
            retval = New MediaItems(items)

            Dim doubleProperties As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", sw.ElapsedMilliseconds},
                {"numberItemsRequested", lastMediaId - firstMediaId + 1},
                {"numberItemsReturned", retval.Count}
            }

            _ObjectWatcher.TrackEvent("ReadItems", GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString), doubleProperties)

            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Reads multiple items asynchronously.
    ''' </summary>
    ''' <param name="mediaIds">Media IDs.</param>
    ''' <param name="attributesStationId">Station ID.</param>
    ''' <param name="populateMissingItems">Indicates if missing sequences should be populated.</param>
    ''' <param name="additionalInfo">Additional info.</param>
    ''' <returns>Found Media items.</returns>
    Public Async Function ReadItemsAsync(mediaIds As List(Of Integer), attributesStationId As Integer, populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum) As Threading.Tasks.Task(Of ObjectResult(Of MediaItems)) Implements IMedia.ReadItemsAsync
        ' Wraps whatever the internal read returns in an ObjectResult, including Nothing after a
        ' failure that was not rethrown. attributesStationId is not forwarded.
        Dim mediaItems = Await ReadItemsInternalAsync(mediaIds, populateMissingItems, additionalInfo)
        Return New ObjectResult(Of MediaItems)(mediaItems)
    End Function

    ''' <summary>
    ''' The only path behind ReadItemsAsync. It records elapsed time, the list length and the
    ''' returned count exactly as the synchronous list read does.
    ''' </summary>
    Private Async Function ReadItemsInternalAsync(mediaIds As List(Of Integer), populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum) As Threading.Tasks.Task(Of MediaItems)
        Dim retval As MediaItems = Nothing

        Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Dim items As List(Of MediaItem) = Await _ServerConnection.RemoteDataClient.ReadMediaItemsAsync(mediaIds, populateMissingItems, additionalInfo, True)
            sw.Stop()
            retval = New MediaItems(items)

            Dim doubleProperties As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", sw.ElapsedMilliseconds},
                {"numberItemsRequested", mediaIds.Count},
                {"numberItemsReturned", retval.Count}
            }

            _ObjectWatcher.TrackEvent("ReadItems", GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString), doubleProperties)

            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function


    ''' <summary>
    ''' Deletes a media item.
    ''' </summary>
    ''' <param name="mediaId">Media ID of the item to be deleted.</param>
    ''' <param name="flags">Additional flags.</param>
    ''' <returns>Indicates if succeeded or not.</returns>
    Public Async Function DeleteItemAsync(mediaId As Integer, progress As ProgressClass, flags As MyriadMedia.WriteMediaItemFlags) As Threading.Tasks.Task(Of Boolean) Implements IMedia.DeleteItemAsync
        ' Stays False if deletion fails and ThrowRequestException returns.
        Dim retval As Boolean

        Try
            ' Nothing is passed where the progress argument would go, so the caller's progress
            ' object is not handed to the client.
            retval = Await _ServerConnection.RemoteDataClient.DeleteMediaItemAsync(mediaId, Nothing, flags)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Searches media.
    ''' </summary>
    ''' <param name="params">Search parameters.</param>
    ''' <returns>Search results.</returns>
    Public Async Function SearchMediaAsync(params As SearchMediaParams) As Threading.Tasks.Task(Of IMedia.SearchMediaResults) Implements IMedia.SearchMediaAsync
        Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            ' The client already returns IMedia.SearchMediaResults, so the value is passed back
            ' unchanged.
            Dim retval As IMedia.SearchMediaResults = Await _ServerConnection.RemoteDataClient.SearchMediaAsync(params)

            sw.Stop()

            Dim doubleProperties As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", sw.ElapsedMilliseconds}
            }

            ' The ?. guard covers both a Nothing result and a result without Items; in either case
            ' the event carries only the duration.
            If retval?.Items IsNot Nothing Then
                doubleProperties.Add("numberItemsReturned", retval.Items.Count)
            End If

            ' Unlike the reads, AdditionalInfo is passed as it stands, together with the filter
            ' summary, giving two name/value pairs to GetPropertiesFromPairsArray.
            _ObjectWatcher.TrackEvent("SearchMedia", GetPropertiesFromPairsArray("additionalInfo", params.AdditionalInfo, "FilterSummary", params.FilterSummary), doubleProperties)

            _ServerConnection.UpdateLastCommunicatedTime()

            Return retval
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
            ' Reached only if ThrowRequestException returns, leaving callers with Nothing instead
            ' of results.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the last modified time (UTC) of a media item's location.
    ''' </summary>
    ''' <param name="mediaId">Media ID.</param>
    ''' <returns>Last modified time (UTC).</returns>
    Public Async Function ReadMediaLocationLastModifiedUtcAsync(mediaId As Integer) As Threading.Tasks.Task(Of Date) Implements IMedia.ReadMediaLocationLastModifiedUtcAsync
        Dim retval As Date
        Try
            retval = Await _ServerConnection.RemoteDataClient.ReadMediaLocationLastModifiedUtcAsync(mediaId)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
            ' One second after Date.MinValue is returned when ThrowRequestException comes back
            ' without throwing.
            retval = Date.MinValue.AddSeconds(1)
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' silentMode is not used, and ignoreMediaId may be Nothing; it is handed to the client as it
    ''' stands.
    ''' </summary>
    Public Async Function ReadMediaIdsByExternalReferenceAsync(externalReference As String, ignoreMediaId As Integer?, silentMode As Boolean) As Threading.Tasks.Task(Of List(Of Integer))
        Try
            Dim ids As List(Of Integer) = Await _ServerConnection.RemoteDataClient.ReadMediaIdsByExternalReferenceAsync(externalReference, ignoreMediaId)
            _ServerConnection.UpdateLastCommunicatedTime()

            Return ids
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
        End Try

        ' Only reached after a failed request whose exception was not rethrown.
        Return Nothing
    End Function

    Public Async Function SetItemExternalReferenceAsync(mediaId As Integer, externalReference As String, silentMode As Boolean) As Threading.Tasks.Task(Of Boolean)
        Dim retval As Boolean

        Try
            retval = Await _ServerConnection.RemoteDataClient.SetMediaItemExternalReferenceAsync(mediaId, externalReference)
            _ServerConnection.UpdateLastCommunicatedTime()
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
            ' Sets the failure result to False explicitly when ThrowRequestException returns.
            retval = False
        End Try

        Return retval
    End Function

    ''' <summary>
    ''' Asks the server to propose an external reference for the given item, and returns Nothing on
    ''' a failure that is not rethrown.
    ''' </summary>
    Public Async Function GetSuggestedUniqueExternalReferenceAsync(item As MediaItem) As Threading.Tasks.Task(Of String)
        Try
            Dim retval As String = Await _ServerConnection.RemoteDataClient.GetMediaItemSuggestedUniqueExternalReferenceAsync(item)
            _ServerConnection.UpdateLastCommunicatedTime()
            Return retval
        Catch wcfex As Exception
            _ServerConnection.ThrowRequestException(wcfex)
            Return Nothing
        End Try
    End Function

#End Region

End Class
