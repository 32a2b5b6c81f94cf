' RemoteLogConnection implements ILog for a client that talks to a log held on a remote server, so
' it keeps no log data of its own apart from station context and a per-type settings cache. Almost
' every ILog member forwards to ServerConnection.RemoteDataClient inside a Try block, calls
' UpdateLastCommunicatedTime only after the remote call returns, and passes any exception to
' ServerConnection.ThrowRequestException. The StationInfo and StationSettings setters derive state
' locally: an attribute station id, and a dictionary of item type details. The bulk read methods
' also time the remote call and report counts through an ObjectWatcher. Copy, move and delete
' raise ItemChangedEvent so that views can refresh.
Imports System.ComponentModel
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports GaldeLio.Common5
Imports GaldeLio.MyriadDatabaseCore5
Imports HourStartItem = GaldeLio.MyriadDatabaseCore5.ILog.HourStartItem
Imports ItemChangeTypeEnum = GaldeLio.MyriadDatabaseCore5.ILog.ItemChangeTypeEnum
Imports ReadItemsResult = GaldeLio.MyriadDatabaseCore5.ILog.ReadItemsResult
Imports GaldeLio.MyriadDatabaseCore5.LogItem
Imports GaldeLio.MyriadDatabaseCore5.SecurityLogging
Imports GaldeLio.MyriadMediaEngineCore5

''' <summary>
''' ServerConnection must be assigned before any ILog member is used. Every member dereferences it,
''' including inside its Catch block, so with no connection the NullReferenceException from the
''' Catch escapes to the caller.
''' </summary>
Public Class RemoteLogConnection
    Implements ILog
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' Raises PropertyChanged for the ServerConnection, StationInfo, StationId, AttributesStationId
    ''' and StationSettings setters; the name passed must match the property name exactly for WPF
    ''' bindings to pick it up.
    ''' </summary>
    Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub

    ''' <summary>
    ''' Receives Me at construction, and the read methods below use it to report timing and item
    ''' counts under names such as "ReadItems" and "ReadDisplayItems".
    ''' </summary>
    Private ReadOnly _ObjectWatcher As New Common5.Metrics.ObjectWatcher(Me)

    Private WithEvents _ServerConnection As RemoteServerConnection
    ''' <summary>
    ''' Source of every remote call in this class; changing it redirects all later reads and writes,
    ''' while already cached values such as the item type details stay as they are.
    ''' </summary>
    Public Property ServerConnection As RemoteServerConnection
        Get
            Return _ServerConnection
        End Get
        Set
            ' While the field is Nothing, any assignment, including Nothing again, stores the
            ' value and raises the notification; otherwise Equals decides whether anything
            ' changes.
            If _ServerConnection Is Nothing OrElse Not _ServerConnection.Equals(Value) Then
                _ServerConnection = Value
                NotifyPropertyChanged("ServerConnection")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The StationInfo setter reads this to decide whether per-station attributes apply, so assign
    ''' it before StationInfo or AttributesStationId will be computed as 0.
    ''' </summary>
    Public Property MyriadDatabase As MyriadDatabaseBase Implements ILog.MyriadDatabase

    Private _StationInfo As StationInfo
    Public Property StationInfo As StationInfo Implements ILog.StationInfo
        Get
            Return _StationInfo
        End Get
        Set(Value As StationInfo)
            ' AttributesStationId is recomputed only here, so a later change to MyriadDatabase or
            ' its settings takes effect only when a different StationInfo is assigned.
            If _StationInfo Is Nothing OrElse Not _StationInfo.Equals(Value) Then
                _StationInfo = Value
                ' Any missing link in MyriadDatabase.DatabaseSettings.Media is treated the same as
                ' the feature being switched off.
                If MyriadDatabase?.DatabaseSettings?.Media Is Nothing OrElse Not MyriadDatabase.DatabaseSettings.Media.EnablePerStationAttributes Then
                    _AttributesStationId = 0
                Else
                    ' For example, with EnablePerStationAttributes True and a FamilyStationId of
                    ' 7, AttributesStationId becomes 7; assigning Nothing gives 0.
                    _AttributesStationId = If(_StationInfo Is Nothing, 0, _StationInfo.FamilyStationId)
                End If
                NotifyPropertyChanged("StationInfo")
                ' AttributesStationId has no setter of its own, so its notification is raised here
                ' together with StationInfo's.
                NotifyPropertyChanged("AttributesStationId")
            End If
        End Set
    End Property

    Private _StationId As Integer
    Public Property StationId As Integer Implements ILog.StationId
        Get
            Return _StationId
        End Get
        Set(Value As Integer)
            ' Integer.Equals compares by value, so assigning the same id raises no
            ' PropertyChanged.
            If Not _StationId.Equals(Value) Then
                _StationId = Value
                NotifyPropertyChanged("StationId")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds 0 until a StationInfo is assigned with per-station attributes enabled; see the
    ''' StationInfo setter.
    ''' </summary>
    Private _AttributesStationId As Integer = 0
    Public ReadOnly Property AttributesStationId As Integer Implements ILog.AttributesStationId
        Get
            Return _AttributesStationId
        End Get
    End Property

    Private _StationSettings As StationSettings
    Public Property StationSettings As StationSettings Implements ILog.StationSettings
        Get
            Return _StationSettings
        End Get
        Set(Value As StationSettings)
            If _StationSettings Is Nothing OrElse Not _StationSettings.Equals(Value) Then
                _StationSettings = Value
                ' The cache is rebuilt before the notification, so a handler for StationSettings
                ' already finds the dictionary filled for the new settings.
                CacheItemTypeDetails()
                NotifyPropertyChanged("StationSettings")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Keyed by every MyriadItemTypes value while StationSettings is set, and empty otherwise; only
    ''' CacheItemTypeDetails changes its contents.
    ''' </summary>
    Private _MyriadItemTypeDetailsDictionary As New ObservableDictionary(Of MyriadItemTypes, MyriadItemTypeDetailsClass)
    Public ReadOnly Property MyriadItemTypeDetailsDictionary As ObservableDictionary(Of MyriadItemTypes, MyriadItemTypeDetailsClass)
        Get
            Return _MyriadItemTypeDetailsDictionary
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the per-type cache from the current StationSettings: one GetMyriadItemTypeDetails
    ''' call per enum value, so callers can look up details without going back to the settings.
    ''' </summary>
    Protected Friend Sub CacheItemTypeDetails()
        ' The clear runs even when StationSettings is Nothing, so assigning Nothing leaves the
        ' dictionary empty rather than stale.
        MyriadItemTypeDetailsDictionary.Clear()
        If StationSettings IsNot Nothing Then
            ' Entries are collected in a plain Dictionary first and handed to the observable
            ' dictionary in a single AddRange call, not added one at a time.
            Dim itemDetails As New Dictionary(Of MyriadItemTypes, MyriadItemTypeDetailsClass)
            For Each ItemType As MyriadItemTypes In [Enum].GetValues(GetType(MyriadItemTypes))
                itemDetails.Add(ItemType, StationSettings.GetMyriadItemTypeDetails(ItemType))
            Next
            MyriadItemTypeDetailsDictionary.AddRange(itemDetails)
        End If
    End Sub

    Public Property OnAirControl As OnAirControl Implements ILog.OnAirControl

    ''' <summary>
    ''' This is not a cached flag: every read of the property makes a remote call, so avoid reading
    ''' it in tight loops or bindings that refresh often.
    ''' </summary>
    Public ReadOnly Property IsBulkChangeActive As Boolean Implements ILog.IsBulkChangeActive
        Get
            Dim result As Boolean
            Try
                ' If the call throws and ThrowRequestException returns normally, the property
                ' yields False, the default of result.
                result = ServerConnection.RemoteDataClient.IsBulkChangeActive()
                ServerConnection.UpdateLastCommunicatedTime()
            Catch ex As Exception
                ServerConnection.ThrowRequestException(ex)
            End Try
            Return result
        End Get
    End Property

    ''' <summary>
    ''' Shows the pattern the other remote methods repeat: result starts at its default, the
    ''' last-communicated time is updated only after a successful call, and failures go to
    ''' ThrowRequestException, after which the default is returned if that call does not throw.
    ''' </summary>
    Public Function ReadPreviousItem(reference As Integer, additionalInfo As AdditionalInfoEnum) As LogItem Implements ILog.ReadPreviousItem
        Dim result As LogItem = Nothing

        Try
            result = ServerConnection.RemoteDataClient.ReadLogPreviousItem(reference, additionalInfo)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function ReadItem(reference As Integer, additionalInfo As AdditionalInfoEnum) As LogItem Implements ILog.ReadItem
        Dim result As LogItem = Nothing

        Try
            result = ServerConnection.RemoteDataClient.ReadLogItem(reference, additionalInfo)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Reads every item between two sequences. silentMode is not forwarded: the remote call always
    ''' receives True. additionalWhereSQL goes to the server unchanged.
    ''' </summary>
    Public Function ReadItems(startSequence As LogItemSequence, endSequence As LogItemSequence, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String, silentMode As Boolean) As LogItems Implements ILog.ReadItems
        Dim result As LogItems = Nothing

        Try
            ' The stopwatch covers only the remote call, not the copy into LogItems that follows,
            ' so timeTakenDuration measures the server round trip.
            Dim timer = Stopwatch.StartNew()

            ' If the server returns Nothing, the For Each below throws NullReferenceException,
            ' which the Catch passes to ThrowRequestException.
            Dim items As List(Of LogItem) = ServerConnection.RemoteDataClient.ReadLogItemsFromSequence(startSequence, endSequence, additionalInfo, additionalWhereSQL, True)

            timer.Stop()

            ' The List returned by the client is copied item by item into a new LogItems, because
            ' ILog returns LogItems rather than a List.
            result = New LogItems()
            For Each item In items
                result.Add(item)
            Next

            ' ElapsedMilliseconds is a Long and widens to Double here; the count is taken from the
            ' copied collection, so it equals the number of items the server returned.
            Dim eventMetrics = New Dictionary(Of String, Double) From {
                {"timeTakenDuration", timer.ElapsedMilliseconds},
                {"numberItemsReturned", result.Count}
            }

            ' The additionalInfo enum name is sent as an event property, so reads that ask for
            ' different extra data can be told apart in the metrics.
            _ObjectWatcher.TrackEvent("ReadItems", Metrics.GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString()), eventMetrics)

            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Count-based overload: reads up to numberItems items starting at startSequence, with the same
    ''' timing, copying and error handling as the range overload above.
    ''' </summary>
    Public Function ReadItems(startSequence As LogItemSequence, numberItems As Integer, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String, silentMode As Boolean) As LogItems Implements ILog.ReadItems
        Dim result As LogItems = Nothing

        Try
            Dim timer = Stopwatch.StartNew()

            Dim items As List(Of LogItem) = ServerConnection.RemoteDataClient.ReadLogItemsFromCount(startSequence, numberItems, additionalInfo, additionalWhereSQL, True)

            timer.Stop()

            result = New LogItems()
            For Each item In items
                result.Add(item)
            Next

            ' Requested and returned counts are both recorded; a request for 50 near the end of
            ' the log that gets 12 back logs numberItemsRequested 50 and numberItemsReturned 12.
            Dim eventMetrics = New Dictionary(Of String, Double) From {
                {"timeTakenDuration", timer.ElapsedMilliseconds},
                {"numberItemsRequested", numberItems},
                {"numberItemsReturned", result.Count}
            }

            _ObjectWatcher.TrackEvent("ReadItems", Metrics.GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString()), eventMetrics)

            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function ReadNextItem(reference As Integer, additionalInfo As LogItem.AdditionalInfoEnum) As LogItem Implements ILog.ReadNextItem
        Dim result As LogItem = Nothing

        Try
            result = ServerConnection.RemoteDataClient.ReadLogNextItem(reference, additionalInfo)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' sequenceBase selects the hour; as with the other methods that take silentMode, the flag is
    ''' ignored and True is sent.
    ''' </summary>
    Public Function ReadHourStartItem(sequenceBase As Integer, silentMode As Boolean) As HourStartItem Implements ILog.ReadHourStartItem
        Dim result As HourStartItem = Nothing

        Try
            result = ServerConnection.RemoteDataClient.ReadLogHourStartItemFromSequence(sequenceBase, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same as the overload above, but the hour is located by a Date rather than a sequence base.
    ''' </summary>
    Public Function ReadHourStartItem(hourDateTime As Date, silentMode As Boolean) As HourStartItem Implements ILog.ReadHourStartItem
        Dim result As HourStartItem = Nothing

        Try
            result = ServerConnection.RemoteDataClient.ReadLogHourStartItemFromDate(hourDateTime, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Sequence lookups such as this one leave result unassigned until the call succeeds, so on a
    ''' handled failure they return the default value of LogItemSequence.
    ''' </summary>
    Public Function ReadItemSequence(reference As Integer) As LogItemSequence Implements ILog.ReadItemSequence
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogItemSequence(reference)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function ReadFirstSequence() As LogItemSequence Implements ILog.ReadFirstSequence
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogFirstSequence()
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Overloads that take a LogItemSequence or a plain reference call two different remote
    ''' methods; pick the one that matches what the caller already holds.
    ''' </summary>
    Public Function ReadNextItemSequence(startSequence As LogItemSequence) As LogItemSequence Implements ILog.ReadNextItemSequence
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogNextItemSequenceFromSequence(startSequence)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function ReadNextItemSequence(startReference As Integer) As LogItemSequence Implements ILog.ReadNextItemSequence
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogNextItemSequenceFromReference(startReference)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function ReadLastSequence() As LogItemSequence Implements ILog.ReadLastSequence
        Dim result As LogItemSequence


        Try
            result = ServerConnection.RemoteDataClient.ReadLogLastSequence()
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)

        End Try

        Return result
    End Function

    ''' <summary>
    ''' Moves offset positions from sequence; a negative offset is passed through unchanged, and its
    ''' meaning is decided by the server.
    ''' </summary>
    Public Function ReadItemSequenceByOffset(sequence As LogItemSequence, offset As Integer, silentMode As Boolean) As LogItemSequence Implements ILog.ReadItemSequenceByOffset
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogItemSequenceByOffsetFromOffset(sequence, offset, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Index form of the offset lookup: the start point is given as sequenceBase plus sequenceIndex
    ''' instead of a LogItemSequence.
    ''' </summary>
    Public Function ReadItemSequenceByOffset(sequenceBase As Integer, sequenceIndex As Integer, offset As Integer, silentMode As Boolean) As LogItemSequence Implements ILog.ReadItemSequenceByOffset
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogItemSequenceByOffsetFromIndex(sequenceBase, sequenceIndex, offset, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function ReadFirstItemSequenceAfterTime(startTime As Date) As LogItemSequence Implements ILog.ReadFirstItemSequenceAfterTime
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.ReadLogFirstItemSequenceAfterTime(startTime)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Write methods return the Boolean the server reports; False comes either from the server or
    ''' from a handled exception, and the two cannot be told apart here.
    ''' </summary>
    Public Function WriteNewItem(logItem As LogItem, silentMode As Boolean) As Boolean Implements ILog.WriteNewItem
        Dim result As Boolean

        Try
            result = ServerConnection.RemoteDataClient.WriteNewLogItem(logItem, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function WriteItem(item As LogItem, silentMode As Boolean) As Boolean Implements ILog.WriteItem
        Dim result As Boolean

        Try
            result = ServerConnection.RemoteDataClient.WriteLogItem(item, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' logReference is a Double here, while the read methods take Integer references; it is passed
    ''' on to SetLogItemFlags without conversion.
    ''' </summary>
    Public Function SetItemFlags(logReference As Double, itemFlags As LogItemFlagsEnum, silentMode As Boolean) As Boolean Implements ILog.SetItemFlags
        Dim result As Boolean

        Try
            result = ServerConnection.RemoteDataClient.SetLogItemFlags(logReference, itemFlags, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Function AddHour(hourDateTime As Date, logItems As LogItems, updateTiming As Boolean, actionLogNotes As String, addToHistory As Boolean, silentMode As Boolean) As Boolean Implements ILog.AddHour
        Dim result As Boolean

        Try
            ' ToList is called before the remote call, so a Nothing logItems raises
            ' NullReferenceException inside the Try and is handled like a server failure.
            result = ServerConnection.RemoteDataClient.AddLogHour(hourDateTime, logItems.ToList, updateTiming, actionLogNotes, addToHistory, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Switches the whole hour identified by sequenceBase to a new QaeModeEnum value on the server.
    ''' </summary>
    Public Function ChangeHourMode(sequenceBase As Integer, newHourMode As DbCoreShared.QaeModeEnum, silentMode As Boolean) As Boolean Implements ILog.ChangeHourMode
        Dim result As Boolean

        Try
            result = ServerConnection.RemoteDataClient.ChangeLogHourMode(sequenceBase, newHourMode, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' allowEmptyHourCreation and silentMode are accepted for ILog but not forwarded; only
    ''' itemSequence reaches the server, with True as the second argument.
    ''' </summary>
    Public Function GetInsertSequenceBefore(itemSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As LogItemSequence Implements ILog.GetInsertSequenceBefore
        Dim result As LogItemSequence
        Try
            result = ServerConnection.RemoteDataClient.GetLogInsertSequenceBefore(itemSequence, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Asks the server for a sequence that falls between two existing ones, which is used to place
    ''' an item between neighbours without renumbering.
    ''' </summary>
    Public Function GetSequenceBetween(prevItemSequence As LogItemSequence, postItemSequence As LogItemSequence) As LogItemSequence Implements ILog.GetSequenceBetween
        Dim result As LogItemSequence

        Try
            result = ServerConnection.RemoteDataClient.GetLogSequenceBetween(prevItemSequence, postItemSequence)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Mirror of GetInsertSequenceBefore, with the same two parameters left unforwarded.
    ''' </summary>
    Public Function GetInsertSequenceAfter(itemSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As LogItemSequence Implements ILog.GetInsertSequenceAfter
        Dim result As LogItemSequence
        Try
            result = ServerConnection.RemoteDataClient.GetLogInsertSequenceAfter(itemSequence, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Copies the item at sourceReference to the position before copyToBeforeSequence, then
    ''' notifies listeners.
    ''' </summary>
    Public Function CopyItem(sourceReference As Integer, copyToBeforeSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As Boolean Implements ILog.CopyItem
        Dim result As Boolean
        Try
            result = ServerConnection.RemoteDataClient.CopyLogItem(sourceReference, copyToBeforeSequence, True)
            ServerConnection.UpdateLastCommunicatedTime()

            ' The event is raised inside the Try, so an exception thrown by any handler is also
            ' routed to ThrowRequestException, just like a server failure.
            Debug("Raising ItemChangedEvent")
            ' previousSequence carries the copy target here, and the event fires whatever result
            ' the server returned.
            RaiseEvent ItemChangedEvent(Me, sourceReference, ItemChangeTypeEnum.Copied, copyToBeforeSequence)
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Returns the item's new sequence from the server; the event reports the original reference
    ''' taken from itemSequence, with Nothing as previousSequence.
    ''' </summary>
    Public Function MoveLogItem(itemSequence As LogItemSequence, moveToBeforeSequence As LogItemSequence, allowEmptyHourCreation As Boolean, silentMode As Boolean) As LogItemSequence Implements ILog.MoveLogItem
        Dim result As LogItemSequence
        Try
            result = ServerConnection.RemoteDataClient.MoveLogItem(itemSequence, moveToBeforeSequence, True)
            ServerConnection.UpdateLastCommunicatedTime()

            Debug("Raising ItemChangedEvent")
            RaiseEvent ItemChangedEvent(Me, itemSequence.Reference, ItemChangeTypeEnum.Moved, Nothing)
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    Public Function GetNewLogItemFromMediaItem(mediaItem As MediaItem) As LogItem Implements ILog.GetNewLogItemFromMediaItem
        Try
            ' The returned LogItem has its MediaItem replaced by the caller's instance, so the
            ' caller's object is the one referenced, not a copy from the server; a Nothing result
            ' makes that assignment throw into the Catch.
            Dim result As LogItem = ServerConnection.RemoteDataClient.GetNewLogItemFromMediaItem(mediaItem)

            'Set the parent MediaItem in the LogItem
            result.MediaItem = mediaItem

            ServerConnection.UpdateLastCommunicatedTime()

            Return result
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
            ' An explicit Return is needed because result is scoped to the Try block.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Has the server fill in an auto-hook log item; item is sent as given, and the Boolean reports
    ''' success.
    ''' </summary>
    Public Function PopulateAutoHookLogItem(item As LogItem, silentMode As Boolean) As Boolean Implements ILog.PopulateAutoHookLogItem
        Dim result As Boolean
        Try
            result = ServerConnection.RemoteDataClient.PopulateAutoHookLogItem(item, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    Public Sub LogActionWithDatesToHistory(eventId As ScheduledLogEventIdsEnum, dateTime1Utc As Date, dateTime2Utc As Date, notes As String, success As Directory5.EventItem.DirectoryEventStatusEnum) Implements ILog.LogActionWithDatesToHistory
        ' Short overload: forwards to the seven-argument overload with Nothing for both reference
        ' strings.
        LogActionWithDatesToHistory(eventId, dateTime1Utc, dateTime2Utc, Nothing, Nothing, notes, success)
    End Sub

    Public Sub LogActionWithDatesToHistory(eventId As ScheduledLogEventIdsEnum, dateTime1Utc As Date, dateTime2Utc As Date, firstReference As String, secondReference As String, notes As String, success As Directory5.EventItem.DirectoryEventStatusEnum) Implements ILog.LogActionWithDatesToHistory
    End Sub

    Public Sub LogActionToHistory(eventId As ScheduledLogEventIdsEnum, firstReference As String, secondReference As String, notes As String, success As Directory5.EventItem.DirectoryEventStatusEnum) Implements ILog.LogActionToHistory
    End Sub

    ''' <summary>
    ''' Fetches a bulk change manager from the server; Nothing is returned if the call fails and
    ''' ThrowRequestException does not throw.
    ''' </summary>
    Public Function GetBulkChangeManager() As ILog.BulkChangeManager Implements ILog.GetBulkChangeManager
        Dim result As ILog.BulkChangeManager = Nothing
        Try
            result = ServerConnection.RemoteDataClient.GetBulkChangeManager()
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Each Begin and Finish call is a separate remote request, and no local state tracks whether a
    ''' bulk change is open, so pairing them is up to the caller; IsBulkChangeActive asks the
    ''' server.
    ''' </summary>
    Public Sub BeginBulkChange() Implements ILog.BeginBulkChange
        Try
            ServerConnection.RemoteDataClient.BeginBulkChange()
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
    End Sub

    Public Sub FinishBulkChange() Implements ILog.FinishBulkChange
        Try
            ServerConnection.RemoteDataClient.FinishBulkChange()
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' params is ByRef and is passed ByRef again to the client, so any changes the client makes to
    ''' the structure are visible to the caller afterwards.
    ''' </summary>
    Public Function UpdateHourStartTimes(ByRef params As ILog.UpdateStartTimesStructure, silentMode As Boolean) As Boolean Implements ILog.UpdateHourStartTimes
        Dim result As Boolean

        Try
            result = ServerConnection.RemoteDataClient.UpdateHourStartTimes(params, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised by CopyItem, MoveLogItem and DeleteItemAsync after their remote calls return; the
    ''' meaning of previousSequence differs between them, see each raise.
    ''' </summary>
    Public Event ItemChangedEvent(sender As ILog, ChangedReference As Integer, changeType As ILog.ItemChangeTypeEnum, previousSequence As Object) Implements ILog.ItemChangedEvent

    Public Event HoursChangedEvent(sender As ILog, startHour As Date, endHour As Date) Implements ILog.HoursChangedEvent

    ''' <summary>
    ''' Async form of the range read. The result wrapper and its ReadItemsResult are created up
    ''' front, so the returned object is never Nothing, even when the read fails.
    ''' </summary>
    Public Async Function ReadItemsAsync(startSequence As LogItemSequence, endSequence As LogItemSequence, additionalInfo As LogItem.AdditionalInfoEnum, additionalWhereSQL As String) As Task(Of MyriadCore5.Connections.Responses.ObjectResult(Of ReadItemsResult)) Implements ILog.ReadItemsAsync
        Dim result As New MyriadCore5.Connections.Responses.ObjectResult(Of ReadItemsResult) With {
            .Result = New ReadItemsResult()
        }

        Try
            Dim timer = Stopwatch.StartNew()

            ' Both additionalWhereSQL and a True silent flag are sent; the signature has no
            ' silentMode parameter.
            Dim items As List(Of LogItem) = Await ServerConnection.RemoteDataClient.ReadLogItemsFromSequenceAsync(startSequence, endSequence, additionalInfo, additionalWhereSQL, True)

            timer.Stop()

            ' LogItems is assigned only after the await succeeds, so on failure the caller gets
            ' whatever a new ReadItemsResult holds in that property.
            result.Result.LogItems = New LogItems()
            For Each item In items
                result.Result.LogItems.Add(item)
            Next

            Dim eventMetrics = New Dictionary(Of String, Double) From {
                {"timeTakenDuration", timer.ElapsedMilliseconds},
                {"numberItemsReturned", result.Result.LogItems.Count}
            }

            ' Tracked under the same "ReadItems" name as the synchronous overloads, with the same
            ' properties.
            _ObjectWatcher.TrackEvent("ReadItems", Metrics.GetPropertiesFromPairsArray("additionalInfo", additionalInfo.ToString()), eventMetrics)

            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' The CancellationToken ct is not passed to the remote call, so cancelling it does not stop
    ''' this request; silentMode is likewise replaced by True.
    ''' </summary>
    Public Async Function ReadHourStartItemsAsync(startHourUtc As Date, endHourUtc As Date, ct As CancellationToken, silentMode As Boolean) As Task(Of List(Of ILog.HourStartItem)) Implements ILog.ReadHourStartItemsAsync
        Dim result As List(Of ILog.HourStartItem) = Nothing

        Try
            result = Await ServerConnection.RemoteDataClient.ReadLogHourStartItemsAsync(startHourUtc, endHourUtc, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns the server's ReadItemsResult directly instead of copying items, and records timing
    ''' under the name "ReadDisplayItems".
    ''' </summary>
    Public Async Function ReadDisplayItemsAsync(startSequence As LogItemSequence, endSequence As LogItemSequence, silentMode As Boolean) As Task(Of ILog.ReadItemsResult) Implements ILog.ReadDisplayItemsAsync
        Dim result As ILog.ReadItemsResult = Nothing

        Try
            Dim timer = Stopwatch.StartNew()

            result = Await ServerConnection.RemoteDataClient.ReadLogDisplayItemsAsync(startSequence, endSequence, True)

            timer.Stop()

            Dim eventMetrics As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", timer.ElapsedMilliseconds}
            }
            ' The server may return Nothing or a result without LogItems, so the item count metric
            ' is added only when there is a list to count.
            If result?.LogItems IsNot Nothing Then eventMetrics.Add("numberItemsReturned", result.LogItems.Count)

            ' No event properties are sent, only metrics.
            _ObjectWatcher.TrackEvent("ReadDisplayItems", Nothing, eventMetrics)

            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Reads display items for a range of hours given by sequence bases; populateMissingSequences
    ''' is forwarded to the server.
    ''' </summary>
    Public Async Function ReadDisplayItemsForHoursAsync(startSequenceBase As Integer, endSequenceBase As Integer, populateMissingSequences As Boolean, silentMode As Boolean) As Task(Of LogItems) Implements ILog.ReadDisplayItemsForHoursAsync
        Dim result As LogItems = Nothing

        Try
            Dim timer = Stopwatch.StartNew()

            ' As in ReadItems, a Nothing list makes the copy loop throw, so a failure here reaches
            ' ThrowRequestException.
            Dim items As List(Of LogItem) = Await ServerConnection.RemoteDataClient.ReadDisplayItemsForHoursAsync(startSequenceBase, endSequenceBase, populateMissingSequences, True)

            timer.Stop()

            result = New LogItems()
            For Each item In items
                result.Add(item)
            Next

            Dim eventMetrics As New Dictionary(Of String, Double) From {
                {"timeTakenDuration", timer.ElapsedMilliseconds}
            }
            If items IsNot Nothing Then eventMetrics.Add("numberItemsReturned", items.Count)

            _ObjectWatcher.TrackEvent("ReadDisplayItemsForHours", Nothing, eventMetrics)

            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Passes baseSequence, maxOffset and maxHours through unchanged; on a handled failure the
    ''' result is 0, the Integer default.
    ''' </summary>
    Public Async Function ReadNearestItemSequenceBaseByOffsetAsync(baseSequence As LogItemSequence, maxOffset As Integer, maxHours As Integer) As Task(Of Integer) Implements ILog.ReadNearestItemSequenceBaseByOffsetAsync
        Dim result As Integer

        Try
            result = Await ServerConnection.RemoteDataClient.ReadNearestItemSequenceBaseByOffsetAsync(baseSequence, maxOffset, maxHours)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Changes the chain type of a single item; the next method applies a chain type to a whole
    ''' hour starting at startSequence.
    ''' </summary>
    Public Async Function SetItemChainTypeAsync(itemSequence As LogItemSequence, newChainType As LogItemChainTypeEnum, silentMode As Boolean) As Task(Of Boolean) Implements ILog.SetItemChainTypeAsync
        Dim result As Boolean

        Try
            result = Await ServerConnection.RemoteDataClient.SetLogItemChainTypeAsync(itemSequence, newChainType, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function
    Public Async Function SetAllItemsInHourChainTypeAsync(startSequence As LogItemSequence, newChainType As LogItemChainTypeEnum, silentMode As Boolean) As Task(Of Boolean) Implements ILog.SetAllItemsInHourChainTypeAsync
        Dim result As Boolean

        Try
            result = Await ServerConnection.RemoteDataClient.SetAllLogItemsInHourChainTypeAsync(startSequence, newChainType, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Reads the item first so Voice Links can be checked locally before anything is deleted on the
    ''' server.
    ''' </summary>
    Public Async Function DeleteItemAsync(reference As Integer, softDelete As Boolean, deleteVoiceLinkMediaItem As Boolean, silentMode As Boolean) As Task(Of Boolean) Implements ILog.DeleteItemAsync
        Debug("ENTER")

        Dim result As Boolean
        ' This read is outside the Try below, so its failures are handled by ReadItem itself, not
        ' by this method's Catch.
        Dim item As LogItem = ReadItem(reference, LogItem.AdditionalInfoEnum.MediaClassification)
        ' A missing item returns False without any remote delete and without raising
        ' ItemChangedEvent.
        If item Is Nothing Then
            Return False
        Else
            With item
                ' Only VoiceLink items get the checks below; every other type goes straight to the
                ' remote delete with the caller's flags.
                If .ItemType = MyriadItemTypes.VoiceLink Then
                    ' A soft delete of a Voice Link is always refused and returns False; only the
                    ' message box depends on silentMode.
                    If softDelete Then
                        ' No Await has run yet, so this dialog and the one below open
                        ' synchronously on the calling thread, which must therefore be a UI
                        ' thread.
                        If Not silentMode Then
                            MessageBox.Show("You cannot soft-delete Voice Links", "Delete Log Item", MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        End If
                        Debug("EXIT", Reason:="Cannot soft delete Voice Links")
                        Return False
                    Else
                        'If we are told the VoiceLink MediaItem has already been deleted from the database (but is in the RemovedMediaItems dictionary) then don't bother to ask the operator
                        If .MediaItem IsNot Nothing AndAlso Not silentMode AndAlso .MediaItem.ItemType = MediaItemTypes.VoiceLink Then
                            ' The caller's flag is overridden: the operator's answer decides, and
                            ' when silentMode is True or the media is absent the caller's value is
                            ' kept.
                            deleteVoiceLinkMediaItem = False
                            ' Cancel is the default result, so closing the dialog cancels the
                            ' whole deletion instead of picking Yes or No.
                            Select Case MessageBox.Show("Do you want to delete the Voice Link recording in : " & .MediaId & " from the MediaWall?", "Delete Item", MessageBoxButton.YesNoCancel, MessageBoxImage.Question, MessageBoxResult.Cancel)
                                ' No leaves deleteVoiceLinkMediaItem False; the log item is still
                                ' deleted, but the recording is kept.
                                Case MessageBoxResult.No
                                Case MessageBoxResult.Yes
                                    deleteVoiceLinkMediaItem = True
                                Case MessageBoxResult.Cancel
                                    Debug("EXIT", Reason:="User cancelled deletion of Voice Link Media")
                                    Return False
                            End Select
                        End If
                    End If
                End If
            End With
        End If

        Try
            ' softDelete and the resolved deleteVoiceLinkMediaItem go to the server together in
            ' one call.
            result = Await ServerConnection.RemoteDataClient.DeleteLogItemAsync(reference, softDelete, deleteVoiceLinkMediaItem, True)
            ServerConnection.UpdateLastCommunicatedTime()

            Debug("Raising ItemChangedEvent")
            ' A soft delete is reported as Removed and a hard delete as Deleted. The event fires
            ' whenever the call returns without an exception, even when result is False, so handlers
            ' should re-read rather than assume the item is gone.
            RaiseEvent ItemChangedEvent(Me, reference, If(softDelete, ItemChangeTypeEnum.Removed, ItemChangeTypeEnum.Deleted), Nothing)
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Undoes a soft delete by reference; unlike DeleteItemAsync it raises no ItemChangedEvent, so
    ''' views must refresh by other means.
    ''' </summary>
    Public Async Function RestoreItemAsync(reference As Integer, silentMode As Boolean) As Task(Of Boolean) Implements ILog.RestoreItemAsync
        Dim result As Boolean
        Try
            result = Await ServerConnection.RemoteDataClient.RestoreLogItemAsync(reference, True)
            ServerConnection.UpdateLastCommunicatedTime()
        Catch ex As Exception
            ServerConnection.ThrowRequestException(ex)
        End Try
        Return result
    End Function

    Public Async Sub WriteBillboardFileAsync(logItemsToSend As List(Of LogItem))
        Await Task.CompletedTask
    End Sub

End Class
