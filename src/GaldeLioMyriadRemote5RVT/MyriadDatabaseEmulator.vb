Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports GaldeLio.Common5
Imports GaldeLio.Common5.Metrics
Imports GaldeLio.MyriadCore5
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.Attributes
Imports GaldeLio.MyriadDatabaseCore5.Stations
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadPlayoutCore5
Imports GaldeLio.MyriadRemote5.Core

''' <summary>
''' Serves database reads from the Remote Edit Server through ServerConnection and keeps
''' downloaded media in a local cache folder for each server.
''' </summary>
Public Class MyriadDatabaseEmulator
  Inherits MyriadDatabaseBase

  Private Const LOWTONEFREQ As Integer = 220
  Private Const HIGHTONEFREQ As Integer = 440

  Private _Metrics As New ObjectWatcher(Me)

  Public Sub New()

  End Sub

#Region " Methods "

#Region " IAppCallback "

  Public AppCallback As IAppCallback

#End Region ' IAppCallback

  Public EventNotifier As EventNotifier

#End Region ' Methods

#Region " EDITDATABASECONNECTION "

#Region " Properties "

  Private WithEvents _ServerConnection As RemoteServerConnection

  Public Property ServerConnection As RemoteServerConnection
    Get
      Return _ServerConnection
    End Get
    Set(value As RemoteServerConnection)
      ' This setter also runs when both the current and new values are Nothing. Assigning the
      ' WithEvents field moves the PingTimeout and ConnectionRequestException handlers onto the
      ' new connection.
      If (_ServerConnection Is Nothing) OrElse (Not _ServerConnection.Equals(value)) Then
        _ServerConnection = value
        ' The media and log helpers must use the same connection as this class. The log also
        ' gets a reference back to this database.
        _RemoteMedia.ServerConnection = value
        _RemoteLog.ServerConnection = value
        _RemoteLog.MyriadDatabase = Me
        NotifyPropertyChanged("ServerConnection")
      End If
    End Set
  End Property

#End Region ' Properties

#Region " Event Handlers "

  Private Sub ServerConnection_PingTimeout(sender As Object, e As EventArgs) Handles _ServerConnection.PingTimeout
    ''1.'Server connection lost during database sync
    ''2.'!! Server connection lost after sync completes successfully 
    ''3.'!! Server connection lost before/after the share log request
    ''4.'Reconnect after server connection loss
    MessageBox.Show("The Connection to the Remote Edit Server has been lost, you will need restart Myriad RVT to reconnect",
                    GetApplicationTitle(), MessageBoxButton.OK, MessageBoxImage.Information)
    ' ExitInProgress is set before Shutdown so that code running during shutdown can tell that
    ' this exit was requested. Shutdown passes 100 as the exit code.
    If My.Application IsNot Nothing Then
      My.Application.ExitInProgress = True
      My.Application?.Shutdown(100)
    End If
  End Sub

  Private Sub ServerConnection_ConnectionRequestException(sender As Object, e As Exception) Handles _ServerConnection.ConnectionRequestException
    ''this code prevents the error message being shown twice under certain circumstances (just once every 5 seconds)
    ''when multiple requests to RES fail, but don't disconnect (so there is a flurry of errors).
    ''This can also happen when an error occurs in an async, but the data is hanging around incorrectly
    Static lastDisconnect As Date = Date.MinValue
    Dim content As String = "Connection error"
    If e IsNot Nothing Then content = e.Message

    ' The throttle is measured from the last message actually shown, because lastDisconnect is
    ' only updated when a message is shown. For example, after a message at 10:00:00, an error
    ' at 10:00:03 is dropped and one at 10:00:06 is shown.
    If lastDisconnect + TimeSpan.FromSeconds(5) <= Now Then
      MessageBox.Show("The Connection to the Remote Edit Server has returned an error (see below), you may be able to continue, " &
                      "but if you see this message repeatedly then you will need to restart Myriad RVT to reconnect" + vbCrLf + vbCrLf + "'" + content + "'",
                      GetApplicationTitle(), MessageBoxButton.OK, MessageBoxImage.Information)

      lastDisconnect = Now
    End If
  End Sub

#End Region ' Event Handlers

#End Region ' EDITDATABASECONNECTION

  Public Overrides Function ReadStationInfos(stationType As StationInfo.StationTypeEnum?,
                                             isEnabledState As Boolean?, silentMode As Boolean) As List(Of StationInfo)
    ' With no station type, this returns Nothing rather than every station.
    If Not stationType.HasValue Then Return Nothing
    Try
      Return ServerConnection.RemoteDataClient.GetStations(stationType.Value)
    Catch ex As Exception
      ReportError("reading the list of stations from the Remote Edit Server", ex, False)
    End Try
    Return Nothing

  End Function

  Public Overrides Function GetStationLogoFilename(stationId As Integer) As String
    Return IO.Path.Combine(GetCachePath(), GetStationLogoFileTitle(stationId))
  End Function

  Public Overrides Property DatabaseSettings As DatabaseSettings
    Set(value As DatabaseSettings)
      If (MyBase.DatabaseSettings Is Nothing) OrElse (Not MyBase.DatabaseSettings.Equals(value)) Then
        MyBase.DatabaseSettings = value
        NotifyPropertyChanged("DatabaseSettings")
      End If
    End Set
    Get
      Return MyBase.DatabaseSettings
    End Get
  End Property

#Region " Shared STATIONATTRIBUTES Variables and Methods "

  Private ReadOnly _SharedStationSettingsDictionary As New Dictionary(Of Integer, StationSettings)

  Public Overrides Function GetStationSettings(stationId As Integer, silentMode As Boolean) As StationSettings
    ' Only non-Nothing results are cached, so a station whose settings came back empty is asked
    ' for again next time.
    If _SharedStationSettingsDictionary.ContainsKey(stationId) Then
      Return _SharedStationSettingsDictionary(stationId)
    End If
    ' Negative ids are rejected only after the cache lookup and before any server request.
    If stationId < 0 Then Return Nothing ''Bug #12907 - this shouldnt have been called with a -ive stationId
    Try
      Dim data = ServerConnection.RemoteDataClient.GetStationSettings(stationId)
      If data IsNot Nothing Then
        _SharedStationSettingsDictionary.Add(stationId, data)
        Return data
      End If
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
    End Try
    Return Nothing
  End Function

#End Region ' Shared STATIONATTRIBUTES Variables and Methods

#Region " Shared MEDIA Variables and Methods "

  Private _RemoteMedia As New RemoteMediaConnection

  Public Overrides ReadOnly Property MediaBasic As GaldeLio.MyriadDatabaseCore5.IMedia
    Get
      Return _RemoteMedia
    End Get
  End Property

  Public Overrides ReadOnly Property MaxMediaId As Long
    Get
      If _LocalMyriadDatabase Is Nothing Then
        Return DatabaseSettings.MaximumPossibleMediaId
      End If
      Return _LocalMyriadDatabase.MaxMediaId
    End Get
  End Property

#End Region ' Shared MEDIA Variables and Methods

#Region " Station Attribute Overrides "

  Private _AvailableFeatures As New AvailableFeaturesClass()

  Public Class AvailableFeaturesClass
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    Protected Friend Sub NotifyPropertyChanged(propName As String)
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub

#Region " LiveReadScripts "

    Private _LiveReadScripts As Boolean

    Public Property LiveReadScripts As Boolean
      Get
        Return _LiveReadScripts
      End Get
      Set(value As Boolean)
        If Not _LiveReadScripts.Equals(value) Then
          _LiveReadScripts = value
          NotifyPropertyChanged("LiveReadScripts")
        End If
      End Set
    End Property

#End Region ' LiveReadScripts

  End Class

  Public ReadOnly Property AvailableFeatures As AvailableFeaturesClass
    Get
      Return _AvailableFeatures
    End Get
  End Property

#Region " RESVersion "

  Private _RESVersion As Version

  Public Property RESVersion As Version
    Get
      Return _RESVersion
    End Get
    Set(value As Version)
      If _RESVersion Is Nothing OrElse Not _RESVersion.Equals(value) Then
        _RESVersion = value
        NotifyPropertyChanged("RESVersion")
      End If
    End Set
  End Property

  Public Async Function ReadRESVersionAsync() As Task(Of Version)
    Try
      Dim result As ApplicationVersion = Await ServerConnection.RemoteDataClient.ApplicationGetVersionAsync()
      Dim parsedVersion As Version = Nothing
      ' A missing or unparsable version returns Nothing and leaves both RESVersion and the
      ' feature flags unchanged.
      If result Is Nothing OrElse Not Version.TryParse(result.AssemblyVersion, parsedVersion) Then
        Return Nothing
      End If
      ''make sure we don't try loading these features for a version of RES that doesnt have them
      _AvailableFeatures.LiveReadScripts = parsedVersion >= New Version(5, 16)
      Me.RESVersion = parsedVersion
      Return parsedVersion
    Catch ex As Exception
      ReportError("reading the 'Application Version' information from the Remote Edit Server ('RES'), this usually means that it is " +
                  "running an older version of RES that is not compatible with this release of RVT." + vbCrLf +
                  vbCrLf +
                  "Please contact your System Administrator for more information", ex, False)
      ServerConnection.ThrowRequestException(ex)
    End Try
    Return Nothing
  End Function
#End Region ' RESVersion

  Public Async Function ReportClientVersionAsync() As Task(Of Boolean)
    ''turned OFF for versions that dont support it.
    If RESVersion < New Version(5, 19, 19222, 0) Then
      Return True
    End If
    Try
      ''make sure we don't try reporting the client version to an RES that doesn't have this function
      Await ServerConnection.RemoteDataClient.ReportClientVersionAsync(My.Application.Info.AssemblyName,
                                                                       My.Application.Info.Version.ToString(4))
      Return True
    Catch ex As Exception
      ReportError("reporting the Application Version information to the Remote Edit Server ('RES'), this usually means that it is " +
                  "running an older version of RES that is not compatible with this release of RVT." + vbCrLf +
                  vbCrLf +
                  "Please contact your System Administrator for more information", ex, False)
      ServerConnection.ThrowRequestException(ex)
      ' Only reached if ThrowRequestException returns instead of throwing.
      Return False
    End Try
  End Function

  Public Overrides Async Function ReadStationInfosAsync(stationType As StationInfo.StationTypeEnum?, isEnabledState As Boolean?,
                                                        silentMode As Boolean) As Task(Of List(Of StationInfo))
    If Not stationType.HasValue Then Return Nothing
    Try
      Return Await ServerConnection.RemoteDataClient.GetStationsAsync(stationType.Value)
    Catch ex As Exception
      ReportError("asynchronously reading the list of stations from the Remote Edit Server", ex, False)
    End Try
    Return Nothing
  End Function

  Public Overrides Async Function ReadStationEnablerCodeAsync(stationId As Integer, ignoreCache As Boolean, forceRenewal As Boolean,
                                                              silentMode As Boolean) As Task(Of StationEnablerCodeInfo)

    Try
      Return Await ServerConnection.RemoteDataClient.ReadStationEnablerCodeAsync(stationId)
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
    End Try
    Return Nothing
  End Function

  Public Overrides Function ReadAttributeTypes() As List(Of AttributeTypeInfo)
    Try
      Return ServerConnection.RemoteDataClient.ReadAttributeTypes()
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
      Return Nothing
    End Try
  End Function

  Public Overrides Function ReadStationAttributes(Optional stationId As Integer = -1,
                                                  Optional itemType As MediaItemTypes = -1,
                                                  Optional attributeType As AttributeTypeInfo.AttributesTypeEnum = -1,
                                                  Optional silentMode As Boolean = False
                                                  ) As List(Of StationAttribute)

    Dim result As List(Of StationAttribute) = Nothing
    Try
      ' The -1 defaults become Nothing, which means no filter on that field in the server
      ' request.
      Dim _stationId As Integer? = Nothing
      If stationId >= 0 Then _stationId = stationId
      result = ServerConnection.RemoteDataClient.ReadStationAttributesSync(_stationId,
                                                                           CType(IIf(itemType < 0, Nothing, itemType), MediaItemTypes?),
                                                                           CType(IIf(attributeType < 0, Nothing, attributeType), Integer?))
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
    End Try
    Return result
  End Function

  Public Overrides Function ReadLiveReadScripts() As List(Of LiveReadScriptInfo)
    ' When the server lacks the feature, this returns Nothing without a request. The flag is set
    ' only by ReadRESVersionAsync.
    If Not AvailableFeatures.LiveReadScripts Then Return Nothing
    Try
      Return ServerConnection.RemoteDataClient.ReadLiveReadScripts()
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
      Return Nothing
    End Try
  End Function

  Public Overrides Function ReadLiveReadScript(reference As String) As String
    If Not AvailableFeatures.LiveReadScripts Then Return Nothing
    Try
      Return ServerConnection.RemoteDataClient.ReadLiveReadScript(reference)
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
      Return Nothing
    End Try
  End Function

#End Region ' Station Attribute Methods

#Region " Station/Log/LogItem Variables and Methods "

  Private _RemoteLog As New RemoteLogConnection

  Public Overrides Function GetStationAttributesId(actualStationId As Integer) As Integer
    ' Returns 0 for a non-positive id, for a missing log, or when per-station attributes are
    ' disabled.
    If actualStationId <= 0 Then Return 0
    If _RemoteLog Is Nothing Then Return 0
    If ((DatabaseSettings?.Media Is Nothing) OrElse (Not DatabaseSettings.Media.EnablePerStationAttributes)) Then Return 0
    ' The value comes from the station the shared log is connected to, not from actualStationId.
    Return _RemoteLog.StationInfo.FamilyStationId
  End Function

  Public Overrides Function GetSharedPlayoutLog(stationId As Integer,
                                               silentMode As Boolean) As ILog
    ' Every station id gets the same remote log instance.
    Return _RemoteLog
  End Function

#End Region ' Station/Log/LogItem Variables and Methods

  Private ReadOnly _LocalMyriadDatabase As New MyriadDatabase
#Region " CACHE "
  ''' <summary>
  ''' Delete the media item from the current local cache - only used for Special MyriadPlayout
  ''' in future we'll want to sort out proper flushing of the cache, (and/or use a DB to store the data)
  ''' </summary>
  Private Sub DeleteMediaFromLocalCache(mediaId As Integer)
    ''get the body of the title for the MediaItem
    Dim title As String = MyriadMedia.GetMediaItemFileTitle(mediaId)
    Try
      ' Deletes every file whose name starts with the media title, in the cache folder and all
      ' its subfolders, including Parts.
      Dim files As IEnumerable(Of String) = Directory.EnumerateFiles(GetCachePath(), title & "*.*",
                                                                     SearchOption.AllDirectories)
      For Each filename As String In files
        Try
          ' One file that cannot be deleted is reported, and the loop carries on with the rest.
          File.Delete(filename)
        Catch ex As Exception
          ReportError($"deleting the file {filename} from the local downloaded Media file cache", ex, False)
        End Try
      Next
    Catch ex As Exception
      ReportError($"reading all of the available downloaded media files from the local cache for mediaId {mediaId}", ex, False)
    End Try
  End Sub

  Friend Function GetCachePath() As String
    ' Each server address gets its own sanitised subfolder, so caches from different servers
    ' never mix. ServerConnection and its connection details must be set before this is called.
    Return IO.Path.Combine(My.Application.RvtSettings.Cache.BasePath, SanitiseFilename(ServerConnection.CurrentConnectionDetails.ServerAddress, ""))
  End Function


  Friend Function GetCachePartsPath() As String
    Return IO.Path.Combine(GetCachePath(), "Parts")
  End Function
#End Region ' CACHE

#Region " OVERIDES (MAKE ABSTRACT)"


#Region " CACHE "

  Public Overrides Async Function CheckMediaItemFileLastModifiedDateAsync(mediaId As Integer) As Task
    Try
      Await Task.Delay(1000)

      Dim result = Await ServerConnection.RemoteDataClient.ReadMediaLocationLastModifiedUtcAsync(mediaId)
      ' Date.MinValue means the server gave no date, so local files are left as they are.
      If result > Date.MinValue Then
        ''update the file last modified date on all local cache versions of this file
        Dim entries = MyriadRvtMediaCache.CreateCacheEntries(mediaId)
        For Each entry As CacheEntry In entries
          If entry.FileExists Then
            Try
              Dim fi As New FileInfo(entry.FullPath)
              ' Each copy is updated on its own, so one failure does not stop the remaining
              ' copies or the playback file from being updated.
              fi.LastWriteTimeUtc = result
            Catch ex As Exception
              ''don't know why it failed, but we don't want to return yet
            End Try
          End If
        Next

        ''update the file last modified date in the Playback version
        Dim playbackFilename = MyriadRvtMediaCache.GetPlaybackCacheMediaFilename(mediaId)
        If CheckFileExists(playbackFilename) Then
          Try
            Dim fi As New FileInfo(playbackFilename)
            fi.LastWriteTimeUtc = result
          Catch ex As Exception
            ''don't know why it failed, but we don't want to return yet
          End Try
        End If
      End If
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
    End Try

  End Function
#End Region ' CACHE

#Region " CONNECT/DISCONNET TO STATIONS "

  Public Overloads Async Function ConnectToStationAsync(stationInfo As StationInfo, silentMode As Boolean) As Task
    ''should have been called before we get here, but is required if not
    Await CacheAllStationAttributesAsync()
    _RemoteLog.StationInfo = stationInfo
    _RemoteLog.StationSettings = GetStationSettings(stationInfo.StationId, silentMode)
  End Function

#End Region ' CONNECT/DISCONNET TO STATIONS

#Region " Media Check/Upload"

  Public Overrides Async Function CheckMediaItemsSyncedAsync(items As List(Of SyncMediaItemsStruct),
                                                             checkType As CheckItemsSyncTypeEnum) As Task(Of Boolean)

    ''check if the media files need to be moved from their current location to the local cache
    If (items Is Nothing) OrElse (items.Count = 0) Then Return True
    ''check that we can write to the cache location
    If Not SharedMethods.CreateDirectory(GetCachePath(), False) Then Return False

    Dim allTasks As New List(Of Task)

    For Each item In items

      ' The cache entries exist for every item, whatever checkType is.
      MyriadRvtMediaCache.CreateCacheEntries(item.Item.MediaId)

      ''we can only download/sync to the local cache
      Select Case checkType
        Case CheckItemsSyncTypeEnum.Check
          ''make sure that the Media location is set to the local MyriadPlayout5 folder
          Dim filename As String = MyriadRvtMediaCache.GetPlaybackCacheMediaFilename(item.Item.MediaId)
          ' Check only points the item at its playback cache file. Nothing is downloaded or
          ' uploaded.
          item.Item.MediaLocation = filename

        Case CheckItemsSyncTypeEnum.CheckAndSync
          If item.SyncType = SyncMediaItemsStruct.SyncTypeEnum.Upload Then
            Dim uploadTask = UploadMediaFileAsync(item.Item, True)
            allTasks.Add(uploadTask)
          Else
            Dim filePartFlags As GaldeLio.MyriadRemote5.Core.FilePartFlags = Core.FilePartFlags.None
            Select Case item.SyncType
              Case SyncMediaItemsStruct.SyncTypeEnum.DownloadAllFiles
                filePartFlags = Core.FilePartFlags.Full
              Case SyncMediaItemsStruct.SyncTypeEnum.DownloadBoundsFiles
                filePartFlags = Core.FilePartFlags.Start Or Core.FilePartFlags.End
              Case SyncMediaItemsStruct.SyncTypeEnum.DownloadNoFiles
                ''we don't want to download anything but still want to setup the bits
                ''that we would have assigned during CheckAndCacheMediaFileAsync
                Dim filename As String = IO.Path.Combine(GetCachePath(), $"{MyriadMedia.GetMediaItemFileTitle(item.Item.MediaId)}.wav")
                item.Item.MediaLocation = filename
                item.Item.ContentExists = MediaItem.ContentExistsEnum.CachedAll

                Continue For
            End Select

            ''if the file size is too small then download the whole thing
            If item.Item.TotalLength <= My.Application.RvtSettings.DownloadEntireMediaItemThreshold Then filePartFlags = Core.FilePartFlags.Full

            ''flag download entire file back onto the mediaItem
            If filePartFlags <> Core.FilePartFlags.Full Then
              Dim itemTypeSetting = My.Application.RvtSettings.MediaItemTypeHandling.Where(Function(i) i.ItemType = item.Item.ItemType).FirstOrDefault
              ' A per-item-type setting can also force a full download. The first matching
              ' setting wins.
              If itemTypeSetting IsNot Nothing AndAlso itemTypeSetting.AlwaysDownloadInFull Then filePartFlags = Core.FilePartFlags.Full
            End If

            Dim cacheTask = CheckAndCacheMediaFileAsync(item.Item, filePartFlags)
            allTasks.Add(cacheTask)
          End If
      End Select
    Next

    Try
      ' WhenAll lets every upload and download run to completion, even if one of them fails.
      Await Task.WhenAll(allTasks)
    Catch ex As Exception
      ' Any single failure makes the whole sync report False.
      Return False
    End Try

    Return True
  End Function

#End Region ' Media Check/Upload

#End Region ' OVERIDES (MAKE ABSTRACT)

  ''' <summary>
  ''' Maps each MediaId to its running cache task so concurrent requests for the same item share
  ''' one download instead of starting a second one.
  ''' </summary>
  Private ReadOnly CacheInProgressTasks As New ConcurrentDictionary(Of Integer, Task(Of String))
  ''' <summary>
  ''' Check the local cache for the file, and download from the remoteDatabase
  ''' Makes sure that the file is written to the local cache complete before releasing
  ''' </summary>
  ''' <param name="mediaItem">The MediaItem to check</param>
  ''' <param name="requiredFilePart">The part of the media file required, the whole or just the start/end</param>
  ''' <returns>The path to the file if it is available, otherwise an empty string or Nothing.</returns>
  Public Async Function CheckAndCacheMediaFileAsync(mediaItem As MediaItem, requiredFilePart As CacheEntry.CachePartTypeEnum) As Task(Of String)
    ''first look to see if we are already caching the file to get around the situation where someone tries to play an out of point from a station,
    ''is then told that the file isnt cached due to the other thread still caching. We were ending up with a mix of Opus/Wav being created in the 
    ''cache folder and the whole thing was a bit of a lottery
    If mediaItem Is Nothing Then Return ""

    ''create tasks for several of the items that we want to cache - so that the first item isn't delayed by caching the rest.
    ''DM3.0 #417
    ''if we already have an async ongoing for the mediaId then use that, rather than queueing a full download twice
    Dim entry As Task(Of String) = Nothing
    ' A caller that finds a running task gets that task's result, even if it asked for a
    ' different file part than the first caller.
    If CacheInProgressTasks.TryGetValue(mediaItem.MediaId, entry) Then
      ''if already got a caching thread running then use it instead of starting another (otherwise we end up with 2 threads
      Return Await entry
    Else
      ''we arent currently caching this file, start a new task
      Dim cacheTask As Task(Of String) = DoCheckAndCacheMediaFileAsync(mediaItem, requiredFilePart)
      ''remember that we are running a task with this mediaId
      Try
        ' A task that finished synchronously, for example because the file was already cached,
        ' is never stored, so nothing is left behind to remove later.
        If Not cacheTask.IsCompleted Then ''may already be finished (if file was already cached for example)
          ' If another caller added a task for this MediaId between the lookup and this point,
          ' TryAdd returns False and this call still awaits its own task.
          CacheInProgressTasks.TryAdd(mediaItem.MediaId, cacheTask)
        End If
      Catch ex As Exception
        ''not sure why error, but if we can't remember that we saved the media item, then probably means there already is one there that somehow isnt complete?
        ''or is finished, but hasnt had a chance to remove itself?
      End Try

      ''wait for task to complete or fail
      Dim result As String
      Try
        result = Await cacheTask
      Finally
        ' The entry is removed once the task has finished or failed, so a later request starts
        ' a fresh check rather than reusing an old result or error.
        CacheInProgressTasks.TryRemove(mediaItem.MediaId, Nothing)
      End Try
      Return result
    End If
  End Function

  ''' <summary>
  ''' Caches the related items of ComplexPackage, GainSet and Grouping content and returns "".
  ''' Any other item gets the parts asked for downloaded into the cache, each unless a cached file
  ''' already serves it, and the path of the last part is returned ("" when one fails).
  ''' </summary>
  Private Async Function DoCheckAndCacheMediaFileAsync(mediaItem As MediaItem, requiredFilePart As CacheEntry.CachePartTypeEnum) As Task(Of String)

    If mediaItem Is Nothing Then
      Return ""
    End If

    EnterMethod2(DebugMode.Normal, $"MedidId:{mediaItem.MediaId}, filePart:{requiredFilePart.ToString}")

    ' Without a writable Parts folder, nothing can be cached, so this returns an empty string.
    If Not SharedMethods.CreateDirectory(GetCachePartsPath(), False) Then
      ''cannot read/write to the local cache, so no point carrying on.
      ExitMethod2(DebugMode.Normal, "Failed to create cache path")
      Return String.Empty
    End If

    Dim cache As CacheEntry = Nothing

    ''make sure that the entry for the mediaId exists within CACHE
    MyriadRvtMediaCache.CreateCacheEntries(mediaItem.MediaId)

    Dim properties As New Dictionary(Of String, String)
    Dim metrics As New Dictionary(Of String, Double)
    Dim playbackFilename As String
    properties("mediaItemType") = mediaItem.ItemType.ToString
    properties("mediaContentType") = mediaItem.ContentType.ToString
    metrics("mediaItemExpectedDuration") = mediaItem.TotalLength.TotalMilliseconds

    Select Case mediaItem.ContentType
      Case MediaItem.ContentTypesEnum.ComplexPackage,
           MediaItem.ContentTypesEnum.GainSet,
           MediaItem.ContentTypesEnum.Grouping
        ''if there are related media items, then check/cache those as well.
        ''check if there are actually any related media items
        If mediaItem?.RelatedMediaItems?.Any Then
          ''create a random object and get the flattened list of all of the related mediaItems
          Dim randomGenerator As New Random
          Dim allItems = mediaItem.GetSelfAndRelatedAsFlattened(randomGenerator, Nothing)
          If (allItems IsNot Nothing) AndAlso (allItems.Count > 0) Then
            ''create a list of tasks to cache all of the media items
            Dim tasks = allItems.Where(Function(m) m.MediaId <> mediaItem.MediaId).GroupBy(Function(m) m.MediaId).Select(Function(s) s.First).ToList.Select(Function(x) CheckAndCacheMediaFileAsync(x, CacheEntry.CachePartTypeEnum.Full)) ''create a task for each media item

            If (tasks IsNot Nothing) AndAlso (tasks.Count <> 0) Then
              ' WhenAll waits for every related item. If any of them throws, the exception comes
              ' out of this Await.
              Await Task.WhenAll(tasks)
            End If
          End If
        End If
        Return ""
      Case Else
        Dim path As String = ""
        Try
          For Each part In {CacheEntry.CachePartTypeEnum.Start, CacheEntry.CachePartTypeEnum.End, CacheEntry.CachePartTypeEnum.Full}
            If Not requiredFilePart.HasFlag(part) Then Continue For
            cache = MyriadRvtMediaCache.GetHighestQualityEntry(mediaItem.MediaId, part, MyriadRvtMediaCache.CachePartRequestEnum.PartOrFull, MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatLo)
            If cache Is Nothing Then
              cache = MyriadRvtMediaCache.CreateCacheEntries(mediaItem.MediaId).First(Function(c) c.PartType = part AndAlso c.AudioFormat = MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatHi)
              Dim request As New MediaFileRequest With {.MediaId = mediaItem.MediaId, .FilePart = part, .Format = TransferFormatEnum.CompressedHigh, .SessionId = ServerConnection.RemoteSessionId}
              Dim status = Await ServerConnection.RemoteMediaFileClient.PrepareMediaFileAsync(request)
              request.RequestGuid = status.RequestGuid
              properties("requiresConversion") = status.RequiresConversion.ToString
              ' The server holds each progress request until the conversion changes, so polling
              ' needs no delay of its own.
              Do While status.RequiresConversion
                Dim progress = (Await ServerConnection.RemoteMediaFileClient.GetConversionProgressAsync(New RESMediaClient.GetConversionProgressRequest(status.RequestGuid))).GetConversionProgressResult
                If progress Is Nothing OrElse progress.Status = ConversionStatusEnum.Failed Then
                  ExitMethod2(DebugMode.Normal, "Conversion failed")
                  Return ""
                End If
                If progress.Status = ConversionStatusEnum.Completed Then Exit Do
              Loop
              ' The file is written under a temporary name first, so the cache never holds a
              ' partly downloaded file. The received stream is closed once it is copied.
              Dim download = Await ServerConnection.RemoteMediaFileClient.DownloadMediaFileAsync(request)
              Using source = download.FileStream, target = File.Create(cache.FullPath & ".tmp")
                Await source.CopyToAsync(target)
              End Using
              metrics("downloadBytes") = download.FileStreamLength
              File.Delete(cache.FullPath)
              File.Move(cache.FullPath & ".tmp", cache.FullPath)
              ServerConnection.UpdateLastCommunicatedTime()
            End If
            path = cache.FullPath
          Next
          ''point the item at its playback file in the cache, as the Check branch does
          playbackFilename = MyriadRvtMediaCache.GetPlaybackCacheMediaFilename(mediaItem.MediaId)
          mediaItem.MediaLocation = playbackFilename
          mediaItem.ContentExists = MediaItem.ContentExistsEnum.CachedAll
        Catch ex As Exception
          ServerConnection.ThrowRequestException(ex)
          path = ""
        End Try
        _Metrics.TrackEvent("CheckAndCacheMediaFile", properties, metrics)
        ExitMethod2(DebugMode.Normal, path)
        Return path
    End Select
  End Function

  ''' <summary>
  ''' Sends the item's file to the server as its media file and returns the server's Success.
  ''' A failed or refused upload is reported and faults the task, so the sync reports False.
  ''' </summary>
  Private Async Function UploadMediaFileAsync(mediaItem As MediaItem, silentMode As Boolean) As Task(Of Boolean)
    Try
      Dim fileFormat = [Enum].Parse(GetType(TransferFileFormatEnum), IO.Path.GetExtension(mediaItem.MediaLocation).TrimStart("."c), True)
      Using upload As New MediaFileUpload(mediaItem.MediaLocation) With {.MediaId = mediaItem.MediaId, .FileFormat = fileFormat, .SessionId = ServerConnection.RemoteSessionId}
        Dim result = Await ServerConnection.RemoteMediaFileClient.UploadMediaFileAsync(upload)
        ServerConnection.UpdateLastCommunicatedTime()
        If Not result.Success Then Throw New IOException($"The Remote Edit Server did not accept the file of media item {mediaItem.MediaId}.")
        Return result.Success
      End Using
    Catch ex As Exception
      ServerConnection.ThrowRequestException(ex)
      Throw
    End Try
  End Function

End Class
