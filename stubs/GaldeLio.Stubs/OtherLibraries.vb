' Stand-ins for the maker's GaldeLio.Directory5, .Multimedia5, .MyriadCore5, .MyriadMediaEngineCore5
' and .MyriadPlayoutCore5 libraries, which are not to be had: types that the project only names are
' empty; members that it calls are written from its callers.

Namespace GaldeLio.Directory5
    Public Class Contact
        Public Property LoginName As String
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

    Public Class DirectorySettings
        Public Property AutomaticallyAddUsers As Boolean
        Public Property IsMFAEnabled As Boolean
        Public Property IsMFAEnabledLocalAuth As Boolean
    End Class

    ''' <summary>
    ''' Stand-in for the directory (sign-in) service: it holds no directory of its own. Its one
    ''' contact is the login name that the Remote Edit Server has already authenticated, and an
    ''' interactive directory login always refuses.
    ''' </summary>
    Public Class DirectoryDatabase
        Public Enum EventTypeFilterEnum
            All
        End Enum

        Public Property DirectorySettings As New DirectorySettings
        Public Property CurrentUser As MyriadDatabaseCore5.MyriadUser
        Private ReadOnly _AuthenticatedLoginName As String

        Public Sub New(authenticatedLoginName As String)
            _AuthenticatedLoginName = authenticatedLoginName
        End Sub

        Public Function ReadContactAsync(loginName As String, silentMode As Boolean) As Task(Of Contact)
            Dim found = Not String.IsNullOrEmpty(loginName) AndAlso String.Equals(loginName, _AuthenticatedLoginName, StringComparison.InvariantCultureIgnoreCase)
            Return Task.FromResult(If(found, New Contact With {.LoginName = _AuthenticatedLoginName}, Nothing))
        End Function

        Public Function LoginContact(contact As Contact, silentMode As Boolean) As Boolean
            If contact Is Nothing Then Return False
            CurrentUser = New MyriadDatabaseCore5.MyriadUser With {.LoginName = contact.LoginName}
            Return True
        End Function

        Public Function ReadNumberLoginEnabledContactsAsync(includeSystemAccounts As Boolean, silentMode As Boolean) As Task(Of Integer)
            Return Task.FromResult(If(String.IsNullOrEmpty(_AuthenticatedLoginName), 0, 1))
        End Function

        Public Function CreateContactForWindowsLoginAsync(makeAdministrator As Boolean, silentMode As Boolean) As Task(Of Boolean)
            Return Task.FromResult(False)
        End Function

        Public Function LoginAsync(owner As Object, windowsUsername As Boolean, loginName As String, silentMode As Boolean) As Task(Of Boolean)
            Return Task.FromResult(False)
        End Function

        Public Function ReadUserOTPKey(userReference As Integer) As Task(Of String)
            Return Task.FromResult("")
        End Function

        Public Function ShowManageContactOTPAsync(owner As Object, userReference As Integer) As Task(Of Boolean)
            Return Task.FromResult(False)
        End Function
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
    Public Class MediaItem
        Public Enum AdditionalInfoEnum
            None
            All
        End Enum

        Public Enum ContentTypesEnum
            Audio
            ComplexPackage
            GainSet
            Grouping
        End Enum

        Public Enum ContentExistsEnum
            None
            CachedAll
        End Enum

        Public Property MediaId As Integer
        Public Property ItemType As MediaItemTypes
        Public Property ContentType As ContentTypesEnum
        Public Property RelatedMediaItems As List(Of MediaItem)
        Public Property TotalLength As TimeSpan
        Public Property MediaLocation As String
        Public Property ContentExists As ContentExistsEnum

        ''' <summary>
        ''' What this item holds, each once: an item without related items gives itself, one with
        ''' related items gives those, flattened at any depth. The random generator shuffles the
        ''' related items of each level.
        ''' </summary>
        Public Function GetSelfAndRelatedAsFlattened(randomGenerator As Random, visited As HashSet(Of MediaItem)) As List(Of MediaItem)
            If visited Is Nothing Then visited = New HashSet(Of MediaItem)
            Dim result As New List(Of MediaItem)
            If Not visited.Add(Me) Then Return result
            If RelatedMediaItems Is Nothing OrElse RelatedMediaItems.Count = 0 Then
                result.Add(Me)
                Return result
            End If
            For Each related In RelatedMediaItems.OrderBy(Function(m) randomGenerator.Next())
                result.AddRange(related.GetSelfAndRelatedAsFlattened(randomGenerator, visited))
            Next
            Return result
        End Function
    End Class

    Public Enum MediaItemTypes
        None
        VoiceClip2
        Commercial
        FeatureTrack
        IndependentLoop
        ContentSnippet
        Promo
        VoiceLink
    End Enum

    Public Enum MyriadItemTypes
        None
        VoiceLink
    End Enum

    Public Class StationAttribute
    End Class

    Public Class AttributeTypeInfo
        Public Enum AttributesTypeEnum
            None
        End Enum
    End Class

    Public Class MediaItems
        Inherits List(Of MediaItem)

        Public Sub New()
        End Sub

        Public Sub New(items As IEnumerable(Of MediaItem))
            MyBase.New(If(items, Enumerable.Empty(Of MediaItem)))
        End Sub
    End Class

    Public Class MediaImage
        Public Enum ImageTypeEnum
            None
        End Enum
    End Class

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
        Public Property Name As String
        Public Property Description As String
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
