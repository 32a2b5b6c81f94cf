' Declares the service contract for working with a station's log: reading single items, ranges and
' hour-start markers, finding item sequences, writing, copying and moving items, bulk-change
' sessions, hour start times and change notifications. Every member except
' FillExistingLogItemFromMediaItem takes a stationId first, so each call is scoped to one station.
' Results come back wrapped in types such as ObjectResult, BooleanResult or
' IConnectionSr.LogItemSequenceResult rather than as bare values. A log position is given either
' as an integer reference or as a LogItemSequence, and several members convert one into the other.
' Synchronous and Task-returning members are mixed, so callers must await only the latter.
Imports GaldeLio.Common5.DayTime
Imports GaldeLio.Directory5
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadMediaEngineCore5

Public Interface ILogSr

#Region "Reading log items"

    Function ReadLogPreviousItem(stationId As Integer, reference As Integer, additionalInfo As LogItem.AdditionalInfoEnum) As ObjectResult(Of LogItem)

    Function ReadLogItem(stationId As Integer, reference As Integer, additionalInfo As LogItem.AdditionalInfoEnum) As ObjectResult(Of LogItem)

    ''' <summary>
    ''' The range is bounded by two sequences, and additionalWhereSQL takes a raw SQL fragment as a
    ''' string. ReadLogItemsFromCount bounds the same kind of read by an item count instead of an
    ''' end sequence.
    ''' </summary>
    Function ReadLogItemsFromSequence(stationId As Integer, startSequence As LogItemSequence, endSequence As LogItemSequence, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String) As ObjectResult(Of LogItems)

    Function ReadLogItemsFromCount(stationId As Integer, startSequence As LogItemSequence, numberItems As Integer,
                                   additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String) As ObjectResult(Of LogItems)

    Function ReadLogNextItem(stationId As Integer, reference As Integer, additionalInfo As LogItem.AdditionalInfoEnum) As ObjectResult(Of LogItem)

    Function ReadLogHourStartItemFromSequence(stationId As Integer, sequenceBase As Integer) As ObjectResult(Of ILog.HourStartItem)

    Function ReadLogHourStartItemFromDate(stationId As Integer, hourDateTime As Date) As ObjectResult(Of ILog.HourStartItem)

    ''' <summary>
    ''' The bounds are named as UTC hours. This and the other Task-returning readers must be awaited
    ''' before their ObjectResult can be inspected.
    ''' </summary>
    Function ReadLogHourStartItems(stationId As Integer, startHourUtc As Date, endHourUtc As Date) As Task(Of ObjectResult(Of List(Of ILog.HourStartItem)))

    Function ReadLogDisplayItems(stationId As Integer, startSequence As LogItemSequence, endSequence As LogItemSequence) As Task(Of ObjectResult(Of ILog.ReadItemsResult))

    Function ReadDisplayItemsForHoursAsync(stationId As Integer, startSequenceBase As Integer, endSequenceBase As Integer,
                                           populateMissingSequences As Boolean) As Task(Of ObjectResult(Of LogItems))

    ''' <summary>
    ''' The sequence lookups from here on all return IConnectionSr.LogItemSequenceResult. A
    ''' reference, an offset or a time can therefore each be turned into a LogItemSequence, which is
    ''' the form the range readers and the insert and move members accept.
    ''' </summary>
    Function ReadLogItemSequence(stationId As Integer, reference As Integer) As IConnectionSr.LogItemSequenceResult

    Function ReadLogFirstSequence(stationId As Integer) As IConnectionSr.LogItemSequenceResult

    Function ReadLogNextItemSequenceFromSequence(stationId As Integer, startSequence As LogItemSequence) As IConnectionSr.LogItemSequenceResult

    Function ReadLogNextItemSequenceFromReference(stationId As Integer, startReference As Integer) As IConnectionSr.LogItemSequenceResult

    Function ReadLogLastSequence(stationId As Integer) As IConnectionSr.LogItemSequenceResult

    Function ReadLogItemSequenceByOffsetFromOffset(stationId As Integer, sequence As LogItemSequence, offset As Integer) As IConnectionSr.LogItemSequenceResult

    ''' <summary>
    ''' The starting point is given as a sequenceBase and sequenceIndex pair, not as the whole
    ''' LogItemSequence that ReadLogItemSequenceByOffsetFromOffset takes.
    ''' </summary>
    Function ReadLogItemSequenceByOffsetFromIndex(stationId As Integer, sequenceBase As Integer, sequenceIndex As Integer, offset As Integer) As IConnectionSr.LogItemSequenceResult

    ''' <summary>
    ''' This returns an IntegerResult rather than a sequence result, and it is limited both by
    ''' maxOffset and by maxHours.
    ''' </summary>
    Function ReadNearestItemSequenceBaseByOffsetAsync(stationId As Integer, sequenceBase As LogItemSequence, maxOffset As Integer, maxHours As Integer) As Task(Of IntegerResult)

    Function ReadLogFirstItemSequenceAfterTime(stationId As Integer, startTime As Date) As IConnectionSr.LogItemSequenceResult

#End Region

#Region "Writing to log"

    Function AddLogHour(stationId As Integer, hourDateTime As Date, logItems As LogItems, updateTiming As Boolean,
                         actionLogNotes As String, addToHistory As Boolean) As BooleanResult

    ''' <summary>
    ''' This returns an IntegerResult, whereas WriteLogItem returns a BooleanResult, so only this
    ''' write hands a number back to the caller.
    ''' </summary>
    Function WriteNewLogItem(stationId As Integer, logItem As LogItem) As IntegerResult

    Function WriteLogItem(stationId As Integer, item As LogItem) As BooleanResult

    ''' <summary>
    ''' This method and the next two return a LogItemSequence placed relative to one or two existing
    ''' sequences. That result can serve as the before-sequence that CopyLogItem and MoveLogItem
    ''' take.
    ''' </summary>
    Function GetLogInsertSequenceBefore(stationId As Integer, itemSequence As LogItemSequence) As IConnectionSr.LogItemSequenceResult

    Function GetLogSequenceBetween(stationId As Integer, prevItemSequence As LogItemSequence, postItemSequence As LogItemSequence) As IConnectionSr.LogItemSequenceResult

    Function GetLogInsertSequenceAfter(stationId As Integer, itemSequence As LogItemSequence) As IConnectionSr.LogItemSequenceResult

    Function DeleteLogItemAsync(stationId As Integer, reference As Integer, softDelete As Boolean, deleteVoiceLink As Boolean) As Task(Of BooleanResult)

    Function RestoreLogItemAsync(stationId As Integer, reference As Integer) As Task(Of BooleanResult)

    Function CopyLogItem(stationId As Integer, sourceReference As Integer, copyToBeforeSequence As LogItemSequence) As BooleanResult

    ''' <summary>
    ''' CopyLogItem returns only a BooleanResult, but a move returns a LogItemSequenceResult, so the
    ''' caller gets a sequence back.
    ''' </summary>
    Function MoveLogItem(stationId As Integer, itemSequence As LogItemSequence, moveToBeforeSequence As LogItemSequence) As IConnectionSr.LogItemSequenceResult

    Function GetNewLogItemFromMediaItem(stationId As Integer, mediaItem As MediaItem) As ObjectResult(Of LogItem)

    Function GetNewLogItemFromMediaId(stationId As Integer, mediaId As Integer) As ObjectResult(Of LogItem)

    Function FillExistingLogItemFromMediaItem(logItem As LogItem, mediaItem As MediaItem, chainType As MyriadLog.FillLogItemChainTypeEnum) As ObjectResult(Of LogItem)

    ''' <summary>
    ''' logReference is a Double here and in SetLogItemLocked, while every other reference parameter
    ''' in this interface is an Integer.
    ''' </summary>
    Function SetLogItemFlags(stationId As Integer, logReference As Double, itemFlags As LogItemFlagsEnum) As BooleanResult

    Function SetLogItemLocked(stationId As Integer, logReference As Double, isLocked As Boolean) As BooleanResult

    Function SetLogItemChainTypeAsync(stationId As Integer, itemSequence As LogItemSequence, newChainType As LogItemChainTypeEnum) As Task(Of BooleanResult)

    Function ChangeLogHourMode(stationId As Integer, sequenceBase As Integer, newHourMode As DbCoreShared.QaeModeEnum) As BooleanResult

    Function SetAllLogItemsInHourChainTypeAsync(stationId As Integer, startSequence As LogItemSequence, newChainType As LogItemChainTypeEnum) As Task(Of BooleanResult)

    Function PopulateAutoHookLogItem(stationId As Integer, item As LogItem) As BooleanResult

    Function LogActionToLogHistory(stationId As Integer, eventId As SecurityLogging.ScheduledLogEventIdsEnum,
                                   firstReference As String, secondReference As String, notes As String, success As EventItem.DirectoryEventStatusEnum) As VoidResult

#End Region

#Region "Bulk Change"

    ''' <summary>
    ''' All four bulk-change members are keyed by stationId alone. BeginBulkChange and
    ''' FinishBulkChange return VoidResult, and IsBulkChangeActive reports a BooleanResult.
    ''' </summary>
    Function GetBulkChangeManager(stationId As Integer) As ObjectResult(Of ILog.BulkChangeManager)

    Function IsBulkChangeActive(stationId As Integer) As BooleanResult

    Function BeginBulkChange(stationId As Integer) As VoidResult

    Function FinishBulkChange(stationId As Integer) As VoidResult

#End Region

#Region "Whole log management"

    ''' <summary>
    ''' params is passed ByRef, so the implementation can replace the caller's
    ''' ILog.UpdateStartTimesStructure, and the caller sees that change after the call returns.
    ''' </summary>
    Function UpdateHourStartTimes(stationId As Integer, ByRef params As ILog.UpdateStartTimesStructure) As BooleanResult

#End Region

#Region "Log notifications"

    ''' <summary>
    ''' The request and RemoveLogChangeNotification take the same stationId and
    ''' notificationReference pair. The request must be awaited, but the removal is synchronous.
    ''' </summary>
    Function RequestLogChangeNotificationAsync(stationId As Integer, startHourUtc As Date, endHourUtc As Date,
                                               notificationReference As Integer) As Task(Of BooleanResult)

    Function RemoveLogChangeNotification(stationId As Integer, notificationReference As Integer) As VoidResult

#End Region

    Function CanEditScheduledLogHour(stationId As Integer, hourUtc As Date) As BooleanResult

End Interface
