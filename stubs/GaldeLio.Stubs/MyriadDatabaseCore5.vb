' Stand-in for the maker's GaldeLio.MyriadDatabaseCore5 library, which is not to be had: types that
' the project only names are empty; members that it calls are written from its callers.
Imports System.Runtime.Serialization

Namespace GaldeLio.MyriadDatabaseCore5

    Public Class LogItem
        Public Property EstimatedStartDateTimeUtc As Date
        Public Property ActualLength As TimeSpan

        Public Enum AdditionalInfoEnum
            None
        End Enum
    End Class

    Public Class LogItems
        Inherits List(Of LogItem)
    End Class

    Public Structure LogItemSequence
        Public Property SequenceBase As Integer
    End Structure

    Public Enum LogItemChainTypeEnum
        None
    End Enum

    <Flags>
    Public Enum LogItemFlagsEnum
        None = 0
    End Enum

    Public Class MediaItem
        Public Enum AdditionalInfoEnum
            None
        End Enum
    End Class

    Public Class MediaItems
        Inherits List(Of MediaItem)
    End Class

    Public Enum MediaItemTypes
        None
    End Enum

    Public Enum MyriadItemTypes
        None
    End Enum

    Public Class MediaRange
    End Class

    Public Class SearchMediaParams
    End Class

    Public Class MyriadUser
    End Class

    Public Class StationInfo
        Public Enum StationTypeEnum
            Normal
        End Enum
    End Class

    Public Class StationSettings
    End Class

    Public Class StationAttribute
    End Class

    Public Class StationEnablerCodeInfo
    End Class

    <Flags>
    Public Enum EnablerCodeFeaturesFlags
        None = 0
    End Enum

    Public Class AttributeType
    End Class

    Public Class AttributeTypeInfo
    End Class

    Public Class DatabaseDescription
    End Class

    Public Class DatabaseSettings
    End Class

    Public Class LiveReadScriptInfo
    End Class

    Public Class LocationInfo
        Public Enum SoftwareTypeEnum
            Unknown
        End Enum
    End Class

    Public Class MediaImage
        Public Enum ImageTypeEnum
            None
        End Enum
    End Class

    Public Class PresetItem
    End Class

    Public Class DbCoreShared
        Public Enum FavouritesTypeEnum
            None
        End Enum

        Public Enum QaeModeEnum
            None
        End Enum
    End Class

    Public Class FavouritesSet
    End Class

    Public Class FavouritesSetList
    End Class

    Public Class ItemDayHourCount
    End Class

    ''' <summary>Serializable by DataContractSerializer, as the preferences that hold it are.</summary>
    Public Class SegEditPreferences
        <IgnoreDataMember>
        Public Property BaseDirectory As String = ""

        ''' <summary>Reports each preference value: numbers as metrics, everything else as properties.</summary>
        Public Sub GetPreferenceMetrics(properties As Dictionary(Of String, String), metrics As Dictionary(Of String, Double))
            For Each p In Me.GetType().GetProperties()
                If p.Name = NameOf(BaseDirectory) OrElse Not p.CanWrite Then Continue For
                Dim value = p.GetValue(Me)
                If TypeOf value Is Integer OrElse TypeOf value Is Double Then
                    metrics(p.Name) = CDbl(value)
                Else
                    properties(p.Name) = If(value?.ToString(), "")
                End If
            Next
        End Sub
    End Class

    Public Interface ILog
        Enum ItemChangeTypeEnum
            Changed
        End Enum

        Class BulkChangeManager
        End Class

        Class HourStartItem
        End Class

        Class ReadItemsResult
        End Class

        Structure UpdateStartTimesStructure
        End Structure
    End Interface

    Public Interface IMedia
        Class SearchMediaResults
        End Class
    End Interface

    Public Class MyriadLog
        Public Enum FillLogItemChainTypeEnum
            None
        End Enum

        Public Class DeleteHoursParams
        End Class

        Public Class RemoveAdvertsParams
        End Class
    End Class

    Public Class MyriadMedia
        <Flags>
        Public Enum WriteMediaItemFlags
            None = 0
        End Enum

        Public Enum AddItemToDeckActionEnum
            None
        End Enum

        Public Class ImportMediaFileParams
        End Class

        Public Class ImportTransportFileParams
        End Class
    End Class

End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.MyriadTasks

    Public Class MyriadTaskBase
        Public Enum TaskStatusEnum
            Waiting
            Running
            Finished
            Canceled
            ExitOK
            ExitNotOK
        End Enum

        Public Property Progress As GaldeLio.Common5.ProgressClassTracker
        Public Property CreatorLoginName As String
        Public Property TaskGuid As Guid = Guid.NewGuid()
        Public Property TaskResult As GaldeLio.MyriadCore5.Connections.Responses.ResultBase
    End Class

    Public Class MyriadTaskStatus
    End Class

    ''' <summary>Receives a task's events; CallbackId names the receiver to the client.</summary>
    Public Class MyriadTaskCallbackBase
        Public Property CallbackId As Integer

        Public Overridable Sub HandleStatusChange(sender As MyriadTaskBase, status As MyriadTaskBase.TaskStatusEnum)
        End Sub

        Public Overridable Sub HandleCurrentActionCaptionChangedEvent(sender As MyriadTaskBase, progressClass As GaldeLio.Common5.ProgressClass, s As String)
        End Sub

        Public Overridable Sub HandleActionAdded(sender As MyriadTaskBase, progressClass As GaldeLio.Common5.ProgressClass, action As GaldeLio.Common5.ProgressItem)
        End Sub

        Public Overridable Sub HandleProgressActionItemPropertyChanged(sender As MyriadTaskBase, progressClass As Object, action As GaldeLio.Common5.ProgressItem, e As ComponentModel.PropertyChangedEventArgs)
        End Sub
    End Class

    Public Class ScheduleAdvertsMyriadTask
        Public Class ScheduleAdvertsTaskParams
        End Class
    End Class

End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Reports
    Public Class ReportItem
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Reports.SchedulingReports
    Public Class ItemTestedItemsReport
        Public Enum ReportTypeEnum
            Tested
        End Enum
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.OnAirControl
    Public Enum StatusEnum
        Off
    End Enum

    Public Class OnAirControllerInformation
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Presets
    Public Enum PresetTypeEnum
        None
    End Enum
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.ImporterGroups
    Public Class ImporterGroup
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.SecurityLogging
    Public Enum ScheduledLogEventIdsEnum
        None
    End Enum
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Adverts
    Public Class Advert
    End Class

    Public Class AdvertLine
    End Class

    Public Class AdvertViewModel
    End Class

    Public Class Advertiser
    End Class

    Public Class ReadAdvertsParams
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.PlayHistory
    Public Class CopyrightReportResultItem
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Schedule
    Public Class Clock
    End Class

    Public Class ClockAssignmentItem
    End Class

    Public Class ClockAssignmentSet
    End Class

    Public Class ClockInfo
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Schedule.Storage
    Public Class SchedulingPreset
    End Class

    Public Enum ReadDeckItemsOrderEnum
        None
    End Enum

    Public Structure ItemCountStructure
    End Structure

    Public Class AllItemTypeCategoryCriteria
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Scheduling
    Public Class ScheduleLogSettings
    End Class

    Public Class UnScheduleParams
    End Class

    Public Class UnScheduleResult
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.AutoSchedule
    Public Class AutoScheduleParams
    End Class

    Public Class AutoScheduleResult
    End Class

    Public Class PreScheduleCheckResult
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Media
    Public Class MediaDeckItem
    End Class

    Public Class MediaDeckItemExtended
    End Class

    Public Class CategoryDeckShifts
    End Class

    Public Enum ShiftTypeEnum
        None
    End Enum
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.Rules
    Public Class AvailableRuleItem
    End Class

    Public Class RuleBase
    End Class

    Public Class RuleSet
        Public Enum SetTypeEnum
            None
        End Enum
    End Class

    Public Class StationRules
    End Class

    Public Class StationRulesInformation
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.News
    Public Class NewsItemBase
    End Class

    Public Class Category
    End Class

    Public Class EditHistoryItem
    End Class

    Public Class SearchNewsEditHistoryParams
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.News.Enums
    Public Enum NewsItemTypeEnum
        Story
    End Enum
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.News.Database
    Public Interface INewsDatabase
        Class SearchNewsBulletinsResults
        End Class

        Class SearchNewsStoriesResults
        End Class
    End Interface

    Public Class NewsDatabaseSettings
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.News.Stories
    Public Class Story
    End Class

    Public Class SearchStoriesParams
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.News.SendTo
    Public Class SendToLocation
    End Class

    Public Class SendToParams
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.News.Bulletins
    Public Class Bulletin
    End Class
End Namespace
