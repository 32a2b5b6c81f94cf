' Callback contract the remote side invokes to push change notifications to a connected client. It
' covers media and log changes, news item writes and deletions, progress display updates, task
' lifecycle events, and a large block of playout notifications. Progress and task calls carry a
' callbackId. Tasks are introduced with a full object and later referred to only by Guid. Playout
' notifications mostly pass a player reference or station id with an event-args or state object.
Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports GaldeLio.Common5
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.MyriadTasks
Imports GaldeLio.MyriadDatabaseCore5.News
Imports GaldeLio.MyriadDatabaseCore5.News.Enums
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadMediaEngineCore5.Connections.SignalR
Imports GaldeLio.MyriadPlayoutCore5
Imports GaldeLio.MyriadPlayoutCore5.Connections.MyriadNetwork
Imports GaldeLio.MyriadPlayoutCore5.Connections.SignalR

''' <summary>
''' All members are Subs, so each callback returns nothing to the caller.
''' </summary>
Public Interface ICallbackSr
    ' ===================================================================
    ' File/Media
    ' ===================================================================
    Sub MediaChangeNotification(notificationReference As Integer)

    ' ===================================================================
    ' Log notifications
    ' ===================================================================
    Sub LogChangeNotification(stationId As Integer, notificationReference As Integer)

    ' ===================================================================
    ' News notifications
    ' ===================================================================

    ''' <summary> Notify clients of news item changes </summary>
    Enum NewsItemChangeTypeEnum
        ''' <summary>
        ''' News changes are reported as one of only two kinds, a write or a delete.
        ''' </summary>
        Written
        Deleted
    End Enum
    ''' <summary>
    ''' The change is identified by reference and item type, and the item's data travels with it as
    ''' a NewsItemBase.
    ''' </summary>
    Sub NewsItemChangeNotification(reference As Long, itemType As NewsItemTypeEnum, changeType As NewsItemChangeTypeEnum, itemInfo As NewsItemBase)

    ' ===================================================================
    ' Progress reporting
    ' ===================================================================
    Sub ProgressRequestDisplay(callbackId As Integer, progress As ProgressClassTracker)
    ''' <summary>
    ''' Takes only the callbackId, so that id alone identifies which display opened by
    ''' ProgressRequestDisplay is released.
    ''' </summary>
    Sub ProgressReleaseDisplay(callbackId As Integer)
    Sub ProgressCurrentActionCaptionChanged(callbackId As Integer, newCaption As String)
    Sub ProgressAddActionItem(callbackId As Integer, action As ProgressItem)
    ''' <summary>
    ''' Passes the standard PropertyChangedEventArgs, so the receiver learns by name which property
    ''' of the ProgressItem changed.
    ''' </summary>
    Sub ProgressActionItemEvent(callbackId As Integer, action As ProgressItem, e As PropertyChangedEventArgs)
    ''' <summary>
    ''' Identifies the action by its sequence index rather than passing the ProgressItem again, and
    ''' sends the progress as a Double.
    ''' </summary>
    Sub ProgressActionItemProgress(callbackId As Integer, actionSequenceIndex As Integer, value As Double)

    ' ===================================================================
    ' Task reporting
    ' ===================================================================
    Sub TaskAdded(task As MyriadTaskBase, callbackId As Integer)
    ''' <summary>
    ''' After TaskAdded has sent the whole MyriadTaskBase, later calls name the task only by Guid; a
    ''' status change also carries the task's result.
    ''' </summary>
    Sub TaskStatusChanged(taskGuid As Guid, callbackId As Integer, status As MyriadTaskBase.TaskStatusEnum, taskResult As ResultBase)
    ''' <summary>
    ''' Only the Guid and callbackId are passed, so the receiver matches the removal against the
    ''' task it recorded from TaskAdded.
    ''' </summary>
    Sub TaskRemoved(taskGuid As Guid, callbackId As Integer)

    ' ===================================================================
    ' PlayoutRemote Notifications
    ' ===================================================================
    Sub PlayoutRemoteConnectionStateChanged(e As PlayoutManagerClient.StateChangeEventArgs)
    Sub PlayoutRemoteQaeEventCallback([params] As IPlayoutManagerCallback.QaeCallbackParams)
    Sub PlayoutRemoteQaeItemPositionUpdate(itemReference As Integer, newPosition As QaeBase.QaeItemPositionUpdate)
    Sub PlayoutRemoteQaeItemsUpdate(items As QaeItems)
    Sub PlayoutRemoteQaeStateUpdate(state As QaeState)
    ''' <summary>
    ''' Unlike the other playout callbacks, the changed log item arrives as a JSON string that the
    ''' receiver must deserialize; changeType uses the log's own change enum.
    ''' </summary>
    Sub PlayoutRemoteLogItemChanged(reference As Integer, changeType As MyriadDatabaseCore5.ILog.ItemChangeTypeEnum, jsonValue As String)
    Sub PlayoutRemoteMediaPlayerAction(playerReference As Integer, e As MediaPlayerState.PlayerEventArgs)
    ''' <summary>
    ''' Same signature as PlayoutRemoteMediaPlayerAction, kept as a separate call so preview actions
    ''' stay distinct from main player actions.
    ''' </summary>
    Sub PlayoutRemoteMediaPlayerPreviewAction(playerReference As Integer, e As MediaPlayerState.PlayerEventArgs)
    Sub PlayoutRemoteMediaPlayerMediaItemChanged(playerReference As Integer, mediaItem As MediaItem)
    Sub PlayoutRemoteMediaPlayerItemCued(playerReference As Integer, item As ItemCuedEventArgs)
    Sub PlayoutRemoteMediaPlayerPositionLevelsChanged(playerReference As Integer, e As PositionLevelChangedEventArgs)
    Sub PlayoutRemoteMediaPlayerDefaultVolumeChanged(playerReference As Integer, newVolume As Single)
    ''' <summary>
    ''' Default and current volume are reported by two separate calls with the same Single shape.
    ''' </summary>
    Sub PlayoutRemoteMediaPlayerCurrentVolumeChanged(playerReference As Integer, newVolume As Single)
    Sub PlayoutRemoteCurrentUserChanged(user As MyriadUser)
    Sub PlayoutRemoteStationOpened(station As StationInfo)
    ''' <summary>
    ''' Opening passes the full StationInfo, while closing passes only the station id.
    ''' </summary>
    Sub PlayoutRemoteStationClosed(stationId As Integer)
    ''' <summary>
    ''' The status is nullable, so Nothing can be sent as a value distinct from every StatusEnum
    ''' member.
    ''' </summary>
    Sub PlayoutRemoteOnAirStatusChanged(state As OnAirControl.StatusEnum?)
    Sub PlayoutRemoteSmartInfoCurrentItemUpdate(info As SmartInfo.SmartInfoItem)
    Sub PlayoutRemoteSmartInfoWeatherUpdate(info As SmartInfo.Weather.WeatherReport)
    Sub PlayoutRemoteSmartInfoTrafficUpdate(info As SmartInfo.Traffic.TrafficReport)
    Sub PlayoutRemoteSplitPlayerSplitBreakNotification(stationId As Integer, e As SplitBreakNotificationEventArgs)
End Interface
