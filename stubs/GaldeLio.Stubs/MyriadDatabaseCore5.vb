' Stand-in for the maker's GaldeLio.MyriadDatabaseCore5 library, which is not to be had: types that
' the project only names are empty; members that it calls are written from its callers.
Imports System.Runtime.Serialization

Namespace GaldeLio.MyriadDatabaseCore5

    Public Class LogItem
        Public Property Reference As Integer
        Public Property ItemSequence As LogItemSequence
        Public Property EstimatedStartDateTimeUtc As Date
        Public Property ActualLength As TimeSpan
        Public Property MediaId As Integer
        Public Property ItemType As MyriadMediaEngineCore5.MyriadItemTypes
        Public Property MediaItem As MyriadMediaEngineCore5.MediaItem

        Public Enum AdditionalInfoEnum
            None
            MediaClassification
        End Enum
    End Class

    Public Class LogItems
        Inherits List(Of LogItem)
    End Class

    Public Structure LogItemSequence
        Public Property Reference As Integer
        Public Property SequenceBase As Integer
    End Structure

    Public Enum LogItemChainTypeEnum
        None
    End Enum

    <Flags>
    Public Enum LogItemFlagsEnum
        None = 0
    End Enum




    Public Structure SyncMediaItemsStruct
        Public Enum SyncTypeEnum
            Upload
            DownloadAllFiles
            DownloadBoundsFiles
            DownloadNoFiles
        End Enum

        Public Property Item As MyriadMediaEngineCore5.MediaItem
        Public Property SyncType As SyncTypeEnum
    End Structure

    Public Enum CheckItemsSyncTypeEnum
        Check
        CheckAndSync
    End Enum

    Public Class MediaRange
    End Class

    Public Class SearchMediaParams
        Public Property AdditionalInfo As MyriadMediaEngineCore5.MediaItem.AdditionalInfoEnum
        Public Property FilterSummary As String
    End Class

    Public Class MyriadUser
        Public Property Reference As Integer
        Public Property LoginName As String
        Public Property LoginDisableMFA As Boolean
        Public Property IsSystemAccount As Boolean
        Public Property Preferences As Preferences
        Public Property MyriadPermissions As MyriadPermissions

        Public Sub CloneInto(target As MyriadUser)
            target.Reference = Reference
            target.LoginName = LoginName
            target.LoginDisableMFA = LoginDisableMFA
            target.IsSystemAccount = IsSystemAccount
            target.Preferences = Preferences
            target.MyriadPermissions = MyriadPermissions
        End Sub

        ''' <summary>With no directory to read them from, a user gets the default permissions.</summary>
        Public Sub FillMyriadPermissions()
            MyriadPermissions = New MyriadPermissions
        End Sub
    End Class

    Public Class MyriadPermissions
        Public Property MediaItems As New MediaItemPermissions
        Public Property General As New GeneralPermissions

        Public Class MediaItemPermissions
            Public Property PersonalMediaRangeStartId As Integer
        End Class

        Public Class GeneralPermissions
            Public Property CanEditApplicationSettings As Boolean
        End Class
    End Class

    Public Class StationInfo
        Public Property StationId As Integer
        Public Property FamilyStationId As Integer
        Public Enum StationTypeEnum
            All
            Normal
        End Enum
    End Class

    Public Class StationSettings
        Public Property ItemTypeDetails As New Dictionary(Of MyriadMediaEngineCore5.MyriadItemTypes, MyriadItemTypeDetailsClass)

        ''' <summary>The station's details for the item type; a type it has none for gets new defaults.</summary>
        Public Function GetMyriadItemTypeDetails(itemType As MyriadMediaEngineCore5.MyriadItemTypes) As MyriadItemTypeDetailsClass
            Dim details As MyriadItemTypeDetailsClass = Nothing
            If Not ItemTypeDetails.TryGetValue(itemType, details) Then details = New MyriadItemTypeDetailsClass
            Return details
        End Function
    End Class



    <Flags>
    Public Enum EnablerCodeFeaturesFlags
        None = 0
    End Enum




    Public Class DatabaseSettings
        Public Property Media As MediaSettings
        Public Property MaximumPossibleMediaId As Long
        Public Property SmartInfo As SmartInfoSettings

        Public Class MediaSettings
            Public Property EnablePerStationAttributes As Boolean
        End Class

        Public Class SmartInfoSettings
        End Class
    End Class


    Public Class LocationInfo
        Public Enum SoftwareTypeEnum
            Unknown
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

    Partial Public Interface ILog
        Enum ItemChangeTypeEnum
            Changed
            Copied
            Moved
            Deleted
            Removed
        End Enum

        Class BulkChangeManager
        End Class

        Class HourStartItem
        End Class

        Class ReadItemsResult
            Public Property LogItems As LogItems
        End Class

        Structure UpdateStartTimesStructure
        End Structure
    End Interface

    Partial Public Interface IMedia
        Class SearchMediaResults
            Public Property Items As MyriadMediaEngineCore5.MediaItems
        End Class
    End Interface

    Public Class OnAirControl
        Public Enum StatusEnum
            Off
        End Enum

        Public Class OnAirControllerInformation
        End Class
    End Class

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
        ' Media files are named after their id, five digits at least: 42 gives "MYR00042".
        Public Shared Function GetMediaItemFileTitle(mediaId As Integer) As String
            Return "MYR" & mediaId.ToString("00000", Globalization.CultureInfo.InvariantCulture)
        End Function

        <Flags>
        Public Enum WriteMediaItemFlags
            None = 0
            CalculateMissingFields = 1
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

Namespace GaldeLio.MyriadDatabaseCore5.Stations
    Public Class StationEnablerCodeInfo
    End Class
End Namespace

Namespace GaldeLio.MyriadDatabaseCore5.IMyriadViewTile
    ' A view tile shows one station's data from one database.
    Public Interface IViewTile
        Property Database As MyriadDatabaseBase
        Property StationId As Integer
    End Interface

    ' A tile that can ask for a log view of its station.
    Public Interface IViewTileLogEditable
        Inherits IViewTile

        Event DisplayLogViewRequest(sender As System.Windows.FrameworkElement, e As DisplayLogViewEventArgs)

        Class DisplayLogViewEventArgs
            Inherits EventArgs
            Public Property Database As MyriadDatabaseBase
            Public Property StationId As Integer = -1
            Public Property SpecificDateTimeUtc As Date = Date.MinValue
            Public Property Item As LogItem
            Public Property SpecificItemSequence As LogItemSequence
        End Class
    End Interface
End Namespace
