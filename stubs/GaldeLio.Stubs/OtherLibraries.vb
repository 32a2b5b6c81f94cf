' Stand-ins for the maker's GaldeLio.Directory5, .Multimedia5, .MyriadCore5, .MyriadMediaEngineCore5
' and .MyriadPlayoutCore5 libraries, which are not to be had: types that the project only names are
' empty; members that it calls are written from its callers.

Namespace GaldeLio.Directory5
    Public Class Contact
    End Class

    Public Class Category
    End Class

    Public Class FilteredContact
    End Class

    Public Class PermissionsList
    End Class

    Public Class SecurityGroup
    End Class

    Public Class ApplicationPermissionInfo
    End Class

    Public Class EventItem
        Public Enum DirectoryEventStatusEnum
            None
        End Enum
    End Class

    Public Class EventsSearchParams
        Public Enum DirectoryEventStatusTypeEnum
            All
        End Enum
    End Class

    Public Class DirectoryDatabase
        Public Enum EventTypeFilterEnum
            All
        End Enum
    End Class
End Namespace

Namespace GaldeLio.Multimedia5
    Public Class AudioFormat
        Public Enum FormatTypeEnum
            PCM
        End Enum
    End Class
End Namespace

Namespace GaldeLio.MyriadCore5.Splits
    Public Class SplitGroup
    End Class

    Public Class SplitGroupRange
    End Class
End Namespace

Namespace GaldeLio.MyriadCore5.Media.Jump
    Public Class MediaJumpItem
    End Class
End Namespace

Namespace GaldeLio.MyriadCore5.PlayHistory
    Public Enum CopyrightReportFormat
        Csv
    End Enum
End Namespace

Namespace GaldeLio.MyriadMediaEngineCore5
    Public Class MediaEngCoreShared
        Public Class ResolveActualMediaToPlayResults
        End Class
    End Class

    Public Class MediaPlayerState
        Public Class PlayerEventArgs
            Inherits EventArgs
        End Class
    End Class

    Public Class ItemCuedEventArgs
        Inherits EventArgs
    End Class

    Public Class PositionLevelChangedEventArgs
        Inherits EventArgs
    End Class

    Public Structure AppLogItemStruct
    End Structure
End Namespace

Namespace GaldeLio.MyriadMediaEngineCore5.PlayHistory
    Public Interface IPlayLog
        Class ReadDisplayItemsParams
        End Class
    End Interface

    Public Class PlayLogItemViewModel
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5
    Public Class QaeBase
        Public Class QaeItemPositionUpdate
        End Class
    End Class

    Public Class QaeItems
    End Class

    Public Class QaeState
    End Class

    Public Class SplitBreakNotificationEventArgs
        Inherits EventArgs
    End Class

    Public Class MediaItemInfoViewModel
        Public Class RuleResult
        End Class
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.SmartInfo
    Public Class SmartInfoItem
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.SmartInfo.Weather
    Public Class WeatherReport
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.SmartInfo.Traffic
    Public Class TrafficReport
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.Commands
    Public Structure CommandDetailsStructure
    End Structure

    Public Structure CommandExampleStructure
    End Structure

    Public Structure CommandLanguageStructure
    End Structure
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.Connections.SignalR
    Public Interface IPlayoutManager
        Enum ClientApplicationTypeEnum
            Unknown
        End Enum
    End Interface

    Public Interface IPlayoutManagerCallback
        Class QaeCallbackParams
        End Class
    End Interface

    Public Class PlayoutManagerClient
        Public Class StateChangeEventArgs
            Inherits EventArgs
        End Class
    End Class
End Namespace
