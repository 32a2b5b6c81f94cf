' Declares the remote contract for scheduling work: reading and reordering category decks and
' their shifts, building and storing clocks and their hourly assignment sets, managing rule sets
' and station rules, running or undoing automatic scheduling of the log, and producing presets and
' reports. Most members are asynchronous and wrap their payload in a result type such as
' ObjectResult, BooleanResult or IntegerResult. A few return their result directly, such as
' AddMediaItemToDeck, WriteStationRules, GetAvailableRules and the serialization helpers. Clocks
' and station rules are read back as typed objects but written as JObject, so an implementation
' must map JSON onto its own types. Nested classes carry the parameters and results that have no
' type elsewhere.
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.Media
Imports GaldeLio.MyriadDatabaseCore5.Schedule
Imports GaldeLio.MyriadMediaEngineCore5
Imports Newtonsoft.Json.Linq
Imports System.Threading.Tasks

''' <summary>
''' The interface to the Schedule SignalRHub.
''' Implement this to either provided a local implementation
''' of a client hub, or invoke the server SignalR Hub.
''' </summary>
Public Interface IScheduleSr
     ''' <summary>
     ''' Returns the deck for one item type and category as extended deck items, with the sort
     ''' chosen by the order enumeration value.
     ''' </summary>
     Function ReadDeckItems(itemType As MediaItemTypes,
                            categoryNumber As Integer,
                            order As MyriadDatabaseCore5.Schedule.Storage.ReadDeckItemsOrderEnum) _
                         As Task(Of ObjectResult(Of List(Of MediaDeckItemExtended)))
     ''' <summary>
     ''' Takes no category number, unlike the neighbouring deck calls, so it covers a whole item
     ''' type at once.
     ''' </summary>
     Function CheckDeckIntegrityAsync(itemType As MediaItemTypes) As Task(Of BooleanResult)
     ''' <summary>
     ''' The reply carries only pairs of integers, not deck items, so a caller wanting the full
     ''' items calls ReadDeckItems afterwards.
     ''' </summary>
     Function ShuffleDeckItems(itemType As MediaItemTypes, categoryNumber As Integer) _
                     As Task(Of ObjectResult(Of List(Of Tuple(Of Integer, Integer))))
     ''' <summary>
     ''' Scoped like ShuffleDeckItems to one item type and category, but reports only success or
     ''' failure.
     ''' </summary>
     Function SquashDeck(itemType As MediaItemTypes, categoryNumber As Integer) As Task(Of BooleanResult)
     ''' <summary>
     ''' Takes plain MediaDeckItem values rather than the MediaDeckItemExtended type that
     ''' ReadDeckItems returns.
     ''' </summary>
     Function WriteDeckItemSchedulingChanges(items As List(Of MediaDeckItem)) As Task(Of BooleanResult)
     ''' <summary>
     ''' Synchronous, unlike the other deck calls, so the caller waits on it directly instead of
     ''' awaiting a Task.
     ''' </summary>
     Function AddMediaItemToDeck(mediaId As Integer,
                          actualStationId As Integer,
                          newCategoryNumber As Integer,
                          action As MyriadDatabaseCore5.MyriadMedia.AddItemToDeckActionEnum,
                          moveFromCategoryNumber As Integer) _
                     As BooleanResult
     ''' <summary>
     ''' Each filter is Nullable, so any combination of item type, category and shift type may be
     ''' left out by passing Nothing.
     ''' </summary>
     Function ReadDeckShifts(itemType? As MediaItemTypes,
                             categoryNumber? As Integer,
                             shiftType? As MyriadDatabaseCore5.Media.ShiftTypeEnum) _
                         As Task(Of ObjectResult(Of List(Of MyriadDatabaseCore5.Media.CategoryDeckShifts)))
     ''' <summary>
     ''' Writes one CategoryDeckShifts per call even though ReadDeckShifts returns a list of them.
     ''' </summary>
     Function WriteDeckShifts(shifts As MyriadDatabaseCore5.Media.CategoryDeckShifts, silentMode As Boolean) As Task(Of BooleanResult)

     '---------------------------------------------------------------------------------------------------------
     ' Schedule History / Controller calls
     '---------------------------------------------------------------------------------------------------------
     Function ReadScheduledLogHistoryAndWarnings(mediaId As Integer, stationId As Integer, testDateUtc As Date, ignoreLogReference As Integer) As Task(Of ObjectResult(Of ScheduledLogHistoryResult))

     ''' <summary>
     ''' Reply type of ReadScheduledLogHistoryAndWarnings, holding the rule results and the
     ''' day-and-hour counts together with station and media identifiers.
     ''' </summary>
     Class ScheduledLogHistoryResult
          Property StationId As Integer
          Property MediaId As Integer
          ''' <summary>
          ''' RuleResult is nested in MediaItemInfoViewModel from the playout library, so this
          ''' contract depends on that assembly as well as the database one.
          ''' </summary>
          Property RuleResults As List(Of MyriadPlayoutCore5.MediaItemInfoViewModel.RuleResult)
          Property ScheduledLogHistory As List(Of MyriadDatabaseCore5.ItemDayHourCount)
     End Class


     '---------------------------------------------------------------------------------------------------------
     ' End Schedule History / Controller calls
     '---------------------------------------------------------------------------------------------------------


     Function GetNewClock(stationId As Integer) As Task(Of ObjectResult(Of Clock))
     ''' <summary>
     ''' Returns just a name for one clock reference; ReadClockInfos covers a whole station in one
     ''' call.
     ''' </summary>
     Function ReadClockName(clockReference As Integer) As Task(Of StringResult)
     ' <-- Obsolete, but could be useful in converting the DB to compress actual integers
     Function ReadClockNames(stationId As Integer) As Task(Of ObjectResult(Of List(Of Tuple(Of Integer, String))))
     Function ReadClockInfos(stationId As Integer) As Task(Of ObjectResult(Of List(Of ClockInfo)))
     ''' <summary>
     ''' Takes the station used for attributes separately from the clock reference, plus a flag
     ''' about clocks held inside clocks.
     ''' </summary>
     Function ReadClock(clockReference As Integer, attributesStationId As Integer, expandClockInClock As Boolean) _
                         As Task(Of ObjectResult(Of Clock))
     ''' <summary>
     ''' Accepts the clock as a JObject rather than the Clock type that ReadClock returns, and
     ''' replies with an integer.
     ''' </summary>
     Function WriteClock(jClock As JObject) As Task(Of IntegerResult)
     ''' <summary>
     ''' Needs both the station and the clock reference to identify the clock.
     ''' </summary>
     Function DeleteClock(stationId As Integer, clockReference As Integer) As Task(Of BooleanResult)
     ''' <summary>
     ''' This method populates each item in the clock's list with the StartDateTime
     ''' (the actual air time). The first item will be the current time unless
     ''' a scheduling date time is has been set in the MyriadSettings table for
     ''' the remote station rules. 
     ''' </summary>
     ''' <param name="clock">This should be a populated LogHourClock property.</param>
     Function UpdateClockItemsStartTimes(clock As JObject,
                                         defaultStationRulesCriteria As MyriadDatabaseCore5.Schedule.Storage.AllItemTypeCategoryCriteria,
                                         runningStartTime As TimeSpan,
                                         iterationNumber As Integer) _
                         As Task(Of UpdateClockItemsStartTimesResult)

     ''' <summary>
     ''' Both constructors create an empty Items list, so a caller can enumerate Items even when the
     ''' exception constructor was used and no lines were filled in.
     ''' </summary>
     Class UpdateClockItemsStartTimesResult
          Inherits ResultBase
          Property Items As List(Of LineInfo)
          Property ResultTimeSpan As TimeSpan

          Public Sub New()
               Items = New List(Of LineInfo)
          End Sub
          ''' <summary>
          ''' Hands the exception to ResultBase, which holds the failure, while Items still gets its
          ''' empty list.
          ''' </summary>
          Public Sub New(ex As Exception)
               MyBase.New(ex)
               Items = New List(Of LineInfo)
          End Sub
          ''' <summary>
          ''' Reduced view of a LogItem that keeps only its estimated start and actual length.
          ''' </summary>
          Public Class LineInfo
               Property EstStartDateTime As Date
               Property ActualLength As TimeSpan

               Public Sub New()
               End Sub
               ''' <summary>
               ''' A Nothing log item leaves both properties at their defaults, Date.MinValue and
               ''' TimeSpan.Zero, instead of throwing.
               ''' </summary>
               Public Sub New(fromLogItem As LogItem)
                    If fromLogItem IsNot Nothing Then
                         With fromLogItem
                              ' The source property is named as UTC while this one is not; the
                              ' value is copied unchanged, so it keeps whatever kind the log item
                              ' held.
                              EstStartDateTime = .EstimatedStartDateTimeUtc
                              ActualLength = .ActualLength
                         End With
                    End If
               End Sub
          End Class
     End Class


     ''' <summary>
     ''' Paired with GetClockFromSerialization, which takes a string and returns ObjectResult of
     ''' Clock; both run synchronously.
     ''' </summary>
     Function GetClockSerialization(clock As Clock) As StringResult
     Function GetClockFromSerialization(serialization As String) As ObjectResult(Of Clock)
     ''' <summary>
     ''' Takes a JObject and returns a typed Clock inside an ObjectResult, so the caller does not
     ''' build the advanced Clock itself.
     ''' </summary>
     Function ConvertSimpleClockToAdvancedClock(jClock As JObject) As ObjectResult(Of Clock)

     ''' <summary>
     ''' Same parameters as ReadClockAssignment; only that method is documented to fall back to the
     ''' default assignment.
     ''' </summary>
     Function ReadClockAssignmentForHour(setReference As Integer, hourDateTimeUtc As Date) As Task(Of ObjectResult(Of ClockAssignmentItem))
     ' This one returns the default if the specified date does not have an assignment
     Function ReadClockAssignment(setReference As Integer, hourDateTimeUtc As Date) As Task(Of ObjectResult(Of ClockAssignmentItem))
     Function ReadDefaultClockAssignmentSetReference(stationId As Integer) As Task(Of IntegerResult)
     ''' <summary>
     ''' Takes the station as well as the set reference.
     ''' </summary>
     Function ReadClockAssignmentSet(setReference As Integer, stationId As Integer) As Task(Of ObjectResult(Of ClockAssignmentSet))
     Function WriteClockAssignmentSet(assignmentSet As ClockAssignmentSet) As Task(Of BooleanResult)
     ''' <summary>
     ''' Paired with GetClockAssignmentSetFromSerialization, mirroring the clock serialization pair
     ''' above.
     ''' </summary>
     Function GetClockAssignmentSetSerialization(assignmentSet As ClockAssignmentSet) As StringResult
     Function GetClockAssignmentSetFromSerialization(serialization As String) As ObjectResult(Of ClockAssignmentSet)


     ''' <summary>
     ''' setReference and attributeNumber are Nullable, so either can be left out, while
     ''' ensureHasAllRules is a required flag.
     ''' </summary>
     Function ReadRuleSets(stationId As Integer,
                           itemType As MediaItemTypes,
                           setType As Rules.RuleSet.SetTypeEnum,
                           setReference? As Integer,
                           attributeNumber? As Integer,
                           ensureHasAllRules As Boolean) _
                     As Task(Of ObjectResult(Of List(Of Rules.RuleSet)))


     ' Replaces GetNewSchedulingRules
     ' Do we really need to load from the database ever? This information is available 
     ' via infos and can be built up by the user as needed if running XCore. We just
     ' load values directly from the serialization, and if needed someone could 
     ' get new rules, and then alter them to their needs.

     Function GetNewStationRules(stationId As Integer, setToDefaults As Boolean) As Task(Of ObjectResult(Of Rules.StationRules))
     Function ReadStationRules(rulesReference As Integer) As Task(Of ObjectResult(Of Rules.StationRules))
     Function ReadStationRulesInformation() As Task(Of ObjectResult(Of List(Of Rules.StationRulesInformation)))
     ''' <summary>
     ''' Synchronous and JObject-based, taking JSON like WriteClock but without a Task.
     ''' </summary>
     Function WriteStationRules(rules As JObject) As IntegerResult
     Function DeleteStationRules(rulesReference As Integer) As Task(Of BooleanResult)

     ' Replaces GetNewSchedulingRuleItem
     Function GetAvailableRules(itemType As MyriadItemTypes,
                                schedulePlusFeaturesEnabled As Boolean) _
                          As ObjectResult(Of List(Of Rules.AvailableRuleItem))

     ''' <summary>
     ''' Takes an AvailableRuleItem, the item type GetAvailableRules returns, so a caller usually
     ''' obtains one from that list first.
     ''' </summary>
     Function GetNewRule(basedOnRule As Rules.AvailableRuleItem) As ObjectResult(Of Rules.RuleBase)


     ''' <summary>
     ''' Synchronous integer form; ReadDefaultStationRules returns the full rules asynchronously.
     ''' </summary>
     Function ReadDefaultStationRulesReference(stationId As Integer) As IntegerResult
     Function ReadDefaultStationRules(stationId As Integer) As Task(Of ObjectResult(Of Rules.StationRules))

     Function SetStationRulesAsDefault(stationId As Integer, rulesReference As Integer) As Task(Of BooleanResult)


     Function ReadStationsItemCounts(stationId As Integer) As Task(Of ObjectResult(Of List(Of MyriadDatabaseCore5.Schedule.Storage.ItemCountStructure)))

     ''' <summary>
     ''' Takes the same AutoScheduleParams and callbackId as AutoScheduleLog, so parameters built
     ''' for the check can be passed unchanged to the run.
     ''' </summary>
     Function PreScheduleCheck(params As MyriadDatabaseCore5.AutoSchedule.AutoScheduleParams,
                               callbackId As Integer) As Task(Of MyriadDatabaseCore5.AutoSchedule.PreScheduleCheckResult)

     Function AutoScheduleLog(params As MyriadDatabaseCore5.AutoSchedule.AutoScheduleParams,
                              callbackId As Integer) As Task(Of ObjectResult(Of MyriadDatabaseCore5.AutoSchedule.AutoScheduleResult))
     Function UnScheduleLog(params As MyriadDatabaseCore5.Scheduling.UnScheduleParams,
                            callbackId As Integer) _
                         As Task(Of ObjectResult(Of MyriadDatabaseCore5.Scheduling.UnScheduleResult))
     ''' <summary>
     ''' Returns a GuidResult instead of an AutoScheduleResult, so the scheduling outcome is not
     ''' part of this reply.
     ''' </summary>
     Function AutoScheduleLogByTask(params As MyriadDatabaseCore5.AutoSchedule.AutoScheduleParams,
                                    callbackId As Integer) As Task(Of GuidResult)
     ''' <summary>
     ''' Shares UnScheduleParams with UnScheduleLog but, like the other ByTask calls, replies with a
     ''' GuidResult.
     ''' </summary>
     Function UnScheduleLogByTask(params As MyriadDatabaseCore5.Scheduling.UnScheduleParams,
                                  callbackId As Integer) As Task(Of GuidResult)
     Function ScheduleAdvertsByTask(params As MyriadDatabaseCore5.MyriadTasks.ScheduleAdvertsMyriadTask.ScheduleAdvertsTaskParams,
                                    callbackId As Integer) As Task(Of GuidResult)
     Function RemoveAdvertsFromLogByTask(params As MyriadDatabaseCore5.MyriadLog.RemoveAdvertsParams,
                                         callbackId As Integer) As Task(Of GuidResult)
     ''' <summary>
     ''' Takes a callbackId like the scheduling calls but replies with only a BooleanResult, not a
     ''' GuidResult.
     ''' </summary>
     Function DeleteHoursFromLog(params As MyriadDatabaseCore5.MyriadLog.DeleteHoursParams,
                                 callbackId As Integer) As Task(Of BooleanResult)

     '=========================================================================
     ' Presets
     '=========================================================================
     Function ReadSchedulingPresets(stationId As Integer) As ObjectResult(Of List(Of MyriadDatabaseCore5.Schedule.Storage.SchedulingPreset))
     ''' <summary>
     ''' If, and only if there is no existing global preset with the given name, then adds a new one.
     ''' The settings need to have a value for all logs found on the log.
     ''' </summary>
     Function WriteSchedulingPreset(stationId As Integer, presetName As String, settings As MyriadDatabaseCore5.Scheduling.ScheduleLogSettings) As BooleanResult
     ''' <summary>
     ''' Only removes stationId/presetName from the site to which the station is a member.
     ''' </summary>
     Function DeleteSchedulingPreset(stationId As Integer, presetName As String) As BooleanResult

     '=========================================================================
     ' Reports
     '=========================================================================
     Function ReadScheduledLogHourInformationReport _
                    (params As ScheduledLogReportParams) _
               As Task(Of ObjectResult(Of List(Of Reports.ReportItem)))
     ''' <summary>
     ''' Shares ScheduledLogReportParams with the hour information and discrepancy reports, so one
     ''' parameter object can drive all three.
     ''' </summary>
     Function ReadScheduledLogWarningsReport _
                    (params As ScheduledLogReportParams) _
               As Task(Of ObjectResult(Of List(Of Reports.ReportItem)))
     Function ReadScheduledLogDiscrepancyReport _
                    (params As ScheduledLogReportParams) _
               As Task(Of ObjectResult(Of List(Of Reports.ReportItem)))
     ''' <summary>
     ''' Uses its own parameter class carrying a report type and a reference in addition to the date
     ''' range.
     ''' </summary>
     Function ReadItemTestedRejectedItemsReport _
                    (params As ReadItemTestedRejectedItemsReportParams) _
               As Task(Of ObjectResult(Of List(Of Reports.ReportItem)))


     ''' <summary>
     ''' The class performs no checks, so keeping the start before the end and both bounds in UTC,
     ''' as the names state, is left to the caller.
     ''' </summary>
     Class ScheduledLogReportParams
          Property StationId As Integer
          Property StartDateTimeUtc As Date
          Property EndDateTimeUtc As Date
     End Class


     Class ReadItemTestedRejectedItemsReportParams
          ''' <summary>
          ''' The enumeration comes from ItemTestedItemsReport and picks which form of the tested
          ''' items report is produced.
          ''' </summary>
          Property ReportType As Reports.SchedulingReports.ItemTestedItemsReport.ReportTypeEnum
          Property Reference As Integer
          Property StartDateTimeUtc As Date
          Property EndDateTimeUtc As Date
     End Class

End Interface
