' Declares the service contract for the media library: reading and searching items, finding free
' media IDs, change notifications, resolving what to play, adverts, external references, and
' copying, moving, deleting, writing and importing items from staging files. Unlike the log
' contract, the members are not scoped to a station. Only ReadAdvert and ReadAllAdvertLines take a
' stationId, and it is nullable there. Synchronous and Task-returning members are mixed, so
' callers must await only the latter.
Imports GaldeLio.Common5
Imports GaldeLio.Common5.DayTime
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.Adverts
Imports GaldeLio.MyriadDatabaseCore5.MyriadTasks
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadCore5.Media.Jump
Imports Newtonsoft.Json
Imports GaldeLio.Multimedia5

Public Interface IMediaSr

#Region "Media item reading"

    ''' <summary>
    ''' useReadCache is chosen per call. ReadMediaItems, by contrast, takes an explicit ID list and
    ''' must be awaited.
    ''' </summary>
    Function ReadMediaItem(mediaId As Integer, additionalInfo As MediaItem.AdditionalInfoEnum, useReadCache As Boolean) As ObjectResult(Of MediaItem)

    ''' <summary>
    ''' The range is given by a first and a last ID, whereas ReadMediaItems takes a list, and each
    ''' has its own flag about missing entries.
    ''' </summary>
    Function ReadMediaItemsRange(firstMediaId As Integer, lastMediaId As Integer, populateMissingSequences As Boolean,
                                 additionalInfo As MediaItem.AdditionalInfoEnum) As ObjectResult(Of MediaItems)

    Function ReadMediaItems(mediaIds As List(Of Integer), populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum) As Task(Of ObjectResult(Of MediaItems))

    Function SearchMediaAsync(params As SearchMediaParams) As Task(Of ObjectResult(Of MyriadDatabaseCore5.IMedia.SearchMediaResults))

#End Region

#Region "Transfer file names"

    Function GetMediaItemFilename(mediaId As Integer, formatType As AudioFormat.FormatTypeEnum) As ObjectResult(Of String)

#End Region

#Region "Method of finding available media item IDs"

    ''' <summary>
    ''' The Find members each return a media ID in an IntegerResult. FindFirstAvailableMediaId
    ''' starts from a fromId supplied by the caller, while this variant adds the sweeper and
    ''' reservation options.
    ''' </summary>
    Function FindFirstAvailableMediaIdByItemType(itemType As MyriadItemTypes, isSweeper As Boolean, useReservationSystem As Boolean) As IntegerResult

    Function FindFirstAvailablePersonalMediaId() As IntegerResult

    Function FindFirstAvailableMediaId(fromId As Integer) As IntegerResult

    Function ReadMediaRangeForId(mediaId As Integer) As ObjectResult(Of MediaRange)

    ''' <summary>
    ''' notificationReference is the key that is later passed to RemoveMediaChangeNotification. The
    ''' request must be awaited, but the removal is synchronous.
    ''' </summary>
    Function RequestMediaChangeNotificationAsync(startMediaId As Integer, endMediaId As Integer, notificationReference As Integer) As Task(Of BooleanResult)

    Function RemoveMediaChangeNotification(notificationReference As Integer) As VoidResult

#End Region

    ''' <summary>
    ''' Each overload adds one argument to the one before: first a nullable UTC validity time, then
    ''' an integer random seed. validForDateTimeUtc can be Nothing because it is declared as Date?.
    ''' </summary>
    Function ResolveActualMediaToPlay(item As MediaItem) As ObjectResult(Of MediaEngCoreShared.ResolveActualMediaToPlayResults)

    Function ResolveActualMediaToPlay(item As MediaItem, validForDateTimeUtc As Date?) As ObjectResult(Of MediaEngCoreShared.ResolveActualMediaToPlayResults)

    Function ResolveActualMediaToPlay(item As MediaItem, validForDateTimeUtc As Date?, randomGeneratorSeed As Integer) As ObjectResult(Of MediaEngCoreShared.ResolveActualMediaToPlayResults)

#Region "Advert methods"

    Function ReadAdvert(mediaId As Integer, stationId As Integer?, readMediaItem As Boolean) As Task(Of ObjectResult(Of Advert))

    Function ReadAdverts(params As ReadAdvertsParams) As Task(Of ObjectResult(Of List(Of Advert)))

    Function ReadAllAdvertLines(mediaId As Integer, stationId As Integer?) As Task(Of ObjectResult(Of List(Of AdvertLine)))

    Function ReadAdvertsDisplay(params As ReadAdvertsParams) As Task(Of ObjectResult(Of List(Of AdvertViewModel)))

    Function ReadAllAdvertisers() As Task(Of ObjectResult(Of List(Of Advertiser)))

    Function WriteAdvertLines(mediaId As Integer, lines As List(Of AdvertLine)) As Task(Of BooleanResult)

#End Region

#Region "Media item by external reference"

    Function ReadMediaIdsByExternalReferenceAsync(externalReference As String, ignoreMediaId As Integer?) As Task(Of ObjectResult(Of List(Of Integer)))

    Function SetMediaItemExternalReferenceAsync(mediaId As Integer, externalReference As String) As Task(Of BooleanResult)

    Function GetMediaItemSuggestedUniqueExternalReferenceAsync(item As MediaItem) As Task(Of StringResult)

#End Region

#Region "Media item moving, copying, deleting, writing"

    ''' <summary>
    ''' callerReference is a Double here, as it is in MoveMediaItem and DeleteMediaItem.
    ''' </summary>
    Function CopyMediaItem(sourceMediaId As Integer, destMediaId As Integer, callerReference As Double) As Task(Of BooleanResult)

    Function MoveMediaItem(sourceMediaId As Integer, destMediaId As Integer, callerReference As Double) As Task(Of BooleanResult)

    ''' <summary>
    ''' DeleteMediaItem and DeleteMediaItemAsync below share mediaId and flags. Only
    ''' DeleteMediaItemAsync accepts a ProgressClass, and only DeleteMediaItem accepts a
    ''' callerReference.
    ''' </summary>
    Function DeleteMediaItem(mediaId As Integer, flags As MyriadMedia.WriteMediaItemFlags, callerReference As Double) As Task(Of BooleanResult)

    Function WriteMediaItem(mediaItem As MediaItem, additionalInfo As MediaItem.AdditionalInfoEnum, flags As MyriadMedia.WriteMediaItemFlags) As Task(Of BooleanResult)

#End Region

#Region "Staging file service methods for media item moving"

    Function DeleteMediaItemAsync(mediaId As Integer, progress As ProgressClass, flags As MyriadMedia.WriteMediaItemFlags) As Task(Of BooleanResult)

    ''' <summary>
    ''' The import and replace members take the filename of a staging file and return the resulting
    ''' MediaItem in an ObjectResult.
    ''' </summary>
    Function ImportMediaFileFromStaging(filename As String, mediaId As Integer, params As MyriadMedia.ImportMediaFileParams) As Task(Of ObjectResult(Of MediaItem))

    Function ImportTransportFileFromStaging(filename As String, mediaId As Integer, params As MyriadMedia.ImportTransportFileParams) As Task(Of ObjectResult(Of MediaItem))

    Function ReplaceMediaItemAudioFromStaging(mediaId As Integer, filename As String) As Task(Of ObjectResult(Of MediaItem))

#End Region

#Region "Media jumps"

    Function ReadPersonalMediaJumps() As Task(Of ObjectResult(Of List(Of MediaJumpItem)))

    Function ReadSharedMediaJumps() As Task(Of ObjectResult(Of List(Of MediaJumpItem)))

#End Region

End Interface
