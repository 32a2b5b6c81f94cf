' Stand-in for the interfaces and the database base class of the maker's GaldeLio.MyriadDatabaseCore5
' library, which is not to be had. ILog and IMedia hold the members that the program's
' RemoteLogConnection and RemoteMediaConnection implement. MyriadDatabaseBase has no local database
' behind it: its Overridable members return empty results, and the program's MyriadDatabaseEmulator
' overrides them to read through the Remote Edit Server.
Imports System.Threading
Imports GaldeLio.Common5
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5.LogItem
Imports GaldeLio.MyriadDatabaseCore5.SecurityLogging
Imports GaldeLio.MyriadDatabaseCore5.Stations
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.Multimedia5

Namespace GaldeLio.MyriadDatabaseCore5

    Partial Public Interface ILog
        Property MyriadDatabase As MyriadDatabaseBase
        Property StationInfo As StationInfo
        Property StationId As Integer
        ReadOnly Property AttributesStationId As Integer
        Property StationSettings As StationSettings
        Property OnAirControl As OnAirControl
        ReadOnly Property IsBulkChangeActive As Boolean
        Function ReadPreviousItem(reference As Integer, additionalInfo As AdditionalInfoEnum) As LogItem
        Function ReadItem(reference As Integer, additionalInfo As AdditionalInfoEnum) As LogItem
        Function ReadItems(startSequence As LogItemSequence, endSequence As LogItemSequence, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String, silentMode As Boolean) As LogItems
        Function ReadItems(startSequence As LogItemSequence, numberItems As Integer, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String, silentMode As Boolean) As LogItems
        Function ReadNextItem(reference As Integer, additionalInfo As LogItem.AdditionalInfoEnum) As LogItem
        Function ReadHourStartItem(sequenceBase As Integer, silentMode As Boolean) As ILog.HourStartItem
        Function ReadHourStartItem(hourDateTime As Date, silentMode As Boolean) As ILog.HourStartItem
        Function ReadItemSequence(reference As Integer) As LogItemSequence
        Function ReadFirstSequence() As LogItemSequence
        Function ReadNextItemSequence(startSequence As LogItemSequence) As LogItemSequence
        Function ReadNextItemSequence(startReference As Integer) As LogItemSequence
        Function ReadLastSequence() As LogItemSequence
        Function ReadItemSequenceByOffset(sequence As LogItemSequence, offset As Integer, silentMode As Boolean) As LogItemSequence
        Function ReadItemSequenceByOffset(sequenceBase As Integer, sequenceIndex As Integer, offset As Integer, silentMode As Boolean) As LogItemSequence
        Function ReadFirstItemSequenceAfterTime(startTime As Date) As LogItemSequence
        Function WriteNewItem(logItem As LogItem, silentMode As Boolean) As Boolean
        Function WriteItem(item As LogItem, silentMode As Boolean) As Boolean
        Function SetItemFlags(logReference As Double, itemFlags As LogItemFlagsEnum, silentMode As Boolean) As Boolean
        Function AddHour(hourDateTime As Date, logItems As LogItems, updateTiming As Boolean, actionLogNotes As String, addToHistory As Boolean, silentMode As Boolean) As Boolean
        Function ChangeHourMode(sequenceBase As Integer, newHourMode As DbCoreShared.QaeModeEnum, silentMode As Boolean) As Boolean
        Function GetInsertSequenceBefore(itemSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As LogItemSequence
        Function GetSequenceBetween(prevItemSequence As LogItemSequence, postItemSequence As LogItemSequence) As LogItemSequence
        Function GetInsertSequenceAfter(itemSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As LogItemSequence
        Function CopyItem(sourceReference As Integer, copyToBeforeSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As Boolean
        Function MoveLogItem(itemSequence As LogItemSequence, moveToBeforeSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As LogItemSequence
        Function GetNewLogItemFromMediaItem(mediaItem As MediaItem) As LogItem
        Function PopulateAutoHookLogItem(item As LogItem, silentMode As Boolean) As Boolean
        Sub LogActionWithDatesToHistory(eventId As ScheduledLogEventIdsEnum, dateTime1Utc As Date, dateTime2Utc As Date, notes As String, success As Directory5.EventItem.DirectoryEventStatusEnum)
        Sub LogActionWithDatesToHistory(eventId As ScheduledLogEventIdsEnum, dateTime1Utc As Date, dateTime2Utc As Date, firstReference As String, secondReference As String, notes As String, success As Directory5.EventItem.DirectoryEventStatusEnum)
        Sub LogActionToHistory(eventId As ScheduledLogEventIdsEnum, firstReference As String, secondReference As String, notes As String, success As Directory5.EventItem.DirectoryEventStatusEnum)
        Function GetBulkChangeManager() As ILog.BulkChangeManager
        Sub BeginBulkChange()
        Sub FinishBulkChange()
        Function UpdateHourStartTimes(ByRef params As ILog.UpdateStartTimesStructure, silentMode As Boolean) As Boolean
        Event ItemChangedEvent(sender As ILog, ChangedReference As Integer, changeType As ILog.ItemChangeTypeEnum, previousSequence As Object)
        Event HoursChangedEvent(sender As ILog, startHour As Date, endHour As Date)
        Function ReadItemsAsync(startSequence As LogItemSequence, endSequence As LogItemSequence, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String) As Task(Of MyriadCore5.Connections.Responses.ObjectResult(Of ILog.ReadItemsResult))
        Function ReadHourStartItemsAsync(startHourUtc As Date, endHourUtc As Date, ct As CancellationToken, silentMode As Boolean) As Task(Of List(Of ILog.HourStartItem))
        Function ReadDisplayItemsAsync(startSequence As LogItemSequence, endSequence As LogItemSequence, silentMode As Boolean) As Task(Of ILog.ReadItemsResult)
        Function ReadDisplayItemsForHoursAsync(startSequenceBase As Integer, endSequenceBase As Integer, populateMissingSequences As Boolean, silentMode As Boolean) As Task(Of LogItems)
        Function ReadNearestItemSequenceBaseByOffsetAsync(baseSequence As LogItemSequence, maxOffset As Integer, maxHours As Integer) As Task(Of Integer)
        Function SetItemChainTypeAsync(itemSequence As LogItemSequence, newChainType As LogItemChainTypeEnum, silentMode As Boolean) As Task(Of Boolean)
        Function SetAllItemsInHourChainTypeAsync(startSequence As LogItemSequence, newChainType As LogItemChainTypeEnum, silentMode As Boolean) As Task(Of Boolean)
        Function DeleteItemAsync(reference As Integer, softDelete As Boolean, deleteVoiceLinkMediaItem As Boolean, silentMode As Boolean) As Task(Of Boolean)
        Function RestoreItemAsync(reference As Integer, silentMode As Boolean) As Task(Of Boolean)
    End Interface

    Partial Public Interface IMedia
        Function ReadItem(mediaId As Integer, attributesStationId As Integer, additionalInfo As MediaItem.AdditionalInfoEnum, useReadCache As Boolean, silentMode As Boolean) As MediaItem
        Function GetItemFilename(mediaId As Integer, formatType As Multimedia5.AudioFormat.FormatTypeEnum) As String
        Function FindFirstAvailableIdByItemType(itemType As MyriadItemTypes, isSweeper As Boolean, useReservationSystem As Boolean, silentMode As Boolean) As Integer
        Function ReadItemsAsync(mediaIds As List(Of Integer), attributesStationId As Integer, populateMissingItems As Boolean, additionalInfo As MediaItem.AdditionalInfoEnum) As Threading.Tasks.Task(Of ObjectResult(Of MediaItems))
        Function DeleteItemAsync(mediaId As Integer, progress As ProgressClass, flags As MyriadMedia.WriteMediaItemFlags) As Threading.Tasks.Task(Of Boolean)
        Function SearchMediaAsync(params As SearchMediaParams) As Threading.Tasks.Task(Of IMedia.SearchMediaResults)
        Function ReadMediaLocationLastModifiedUtcAsync(mediaId As Integer) As Threading.Tasks.Task(Of Date)
    End Interface

End Namespace

Namespace GaldeLio.MyriadDatabaseCore5

    Public Class MyriadDatabaseBase
        Implements ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged As ComponentModel.PropertyChangedEventHandler Implements ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Friend Sub NotifyPropertyChanged(propName As String)
            RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propName))
        End Sub

        Public ReadOnly Property AttributeTypes As New List(Of AttributeTypeInfo)
        Public ReadOnly Property StationAttributes As New List(Of StationAttribute)

        ''' <summary>Reads the attribute types and every station's attributes once and keeps them.</summary>
        Public Function CacheAllStationAttributesAsync() As Task
            Return Task.Run(Sub()
                                If AttributeTypes.Count > 0 Then Exit Sub
                                AttributeTypes.AddRange(If(ReadAttributeTypes(), New List(Of AttributeTypeInfo)))
                                StationAttributes.AddRange(If(ReadStationAttributes(), New List(Of StationAttribute)))
                            End Sub)
        End Function

        Public Class LiveReadScriptInfo
        End Class

        Public Class AttributeType
        End Class

        Public Overridable Property DatabaseSettings As DatabaseSettings

        Public Overridable ReadOnly Property MediaBasic As IMedia
            Get
                Return Nothing
            End Get
        End Property

        Public Overridable ReadOnly Property MaxMediaId As Long
            Get
                Return 0
            End Get
        End Property

        Public Overridable Function ReadStationInfos(stationType As StationInfo.StationTypeEnum?, isEnabledState As Boolean?, silentMode As Boolean) As List(Of StationInfo)
            Return New List(Of StationInfo)
        End Function

        Public Overridable Function ReadStationInfosAsync(stationType As StationInfo.StationTypeEnum?, isEnabledState As Boolean?, silentMode As Boolean) As Task(Of List(Of StationInfo))
            Return Task.FromResult(ReadStationInfos(stationType, isEnabledState, silentMode))
        End Function

        Public Overridable Function GetStationLogoFilename(stationId As Integer) As String
            Return ""
        End Function

        Public Overridable Function GetStationSettings(stationId As Integer, silentMode As Boolean) As StationSettings
            Return Nothing
        End Function

        Public Overridable Function ReadStationEnablerCodeAsync(stationId As Integer, ignoreCache As Boolean, forceRenewal As Boolean, silentMode As Boolean) As Task(Of StationEnablerCodeInfo)
            Return Task.FromResult(Of StationEnablerCodeInfo)(Nothing)
        End Function

        Public Overridable Function ReadAttributeTypes() As List(Of AttributeTypeInfo)
            Return New List(Of AttributeTypeInfo)
        End Function

        Public Overridable Function ReadStationAttributes(Optional stationId As Integer = -1, Optional itemType As MediaItemTypes = -1, Optional attributeType As AttributeTypeInfo.AttributesTypeEnum = -1, Optional silentMode As Boolean = False) As List(Of StationAttribute)
            Return New List(Of StationAttribute)
        End Function

        Public Overridable Function ReadLiveReadScripts() As List(Of LiveReadScriptInfo)
            Return New List(Of LiveReadScriptInfo)
        End Function

        Public Overridable Function ReadLiveReadScript(reference As String) As String
            Return ""
        End Function

        Public Overridable Function GetStationAttributesId(actualStationId As Integer) As Integer
            Return actualStationId
        End Function

        Public Overridable Function GetSharedPlayoutLog(stationId As Integer, silentMode As Boolean) As ILog
            Return Nothing
        End Function

        Public Overridable Function CheckMediaItemFileLastModifiedDateAsync(mediaId As Integer) As Task
            Return Task.CompletedTask
        End Function

        Public Overridable Function CheckMediaItemsSyncedAsync(items As List(Of SyncMediaItemsStruct), checkType As CheckItemsSyncTypeEnum) As Task(Of Boolean)
            Return Task.FromResult(True)
        End Function

    End Class

End Namespace

Namespace GaldeLio.MyriadDatabaseCore5
    ''' <summary>The local database; with none to be had here it holds no media.</summary>
    Public Class MyriadDatabase
        Inherits MyriadDatabaseBase
    End Class
End Namespace
