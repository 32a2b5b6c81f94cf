Imports System.ServiceModel
Imports GaldeLio.Common5
Imports GaldeLio.Multimedia5
Imports GaldeLio.MyriadCore5
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadCore5.Splits
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.MyriadDatabaseBase
Imports GaldeLio.MyriadDatabaseCore5.OnAirControl
Imports GaldeLio.MyriadDatabaseCore5.Reports
Imports GaldeLio.MyriadDatabaseCore5.Stations
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadPlayoutCore5
Imports GaldeLio.MyriadPlayoutCore5.Commands
Imports GaldeLio.MyriadPlayoutCore5.Connections.SignalR

''' <summary>
''' Server Side SignalR (RES) connection
''' </summary>
Public Interface IConnectionSr
    Inherits RES.IConnectionBase

#Region "Application Level Functions"

    ''' <summary>Simple call to test connectivity.</summary>
    Function Ping() As VoidResult

    ''' <summary>
    ''' Return the timezone info.
    ''' </summary>
    Function ApplicationGetLocalTimeZoneInfo() As TimeZoneResult

    ''' <summary>
    ''' Return the current time to the client
    ''' </summary>
    ''' <remarks>This function is inherently asynchronous</remarks>
    Function ApplicationGetCurrentTime() As Task(Of CurrentTimeResult)


#End Region

#Region "Login / logout / context"

    ''' <summary>
    ''' Pass in user login details and get back success / failure.
    ''' </summary>
    Function Login(userName As String, password As String) As BooleanResult

    ''' <summary>
    ''' Pass in user login details and get back success / failure.
    ''' </summary>
    Function LoginWithApplicationType(userName As String, password As String, appType As IPlayoutManager.ClientApplicationTypeEnum) As BooleanResult

    ''' <summary>
    ''' Pass in user login details (app account) and get back success / failure.
    ''' </summary>
    Function LoginSoftwareAccount(userName As String, password As String, appType As IPlayoutManager.ClientApplicationTypeEnum) As BooleanResult

    ''' <summary>
    '''  Pass in user login details AND an OTP code and get back success / failure.
    ''' Returns a reconnect key on success
    ''' This function is inherently asynchronous
    ''' </summary>
    Function LoginWithOTPCode(userName As String, password As String, userCode As String, appType As IPlayoutManager.ClientApplicationTypeEnum) As LoginWithOTPCodeResult

    ''' <summary>
    ''' Pass in current and new passwords and get back success / failure.
    ''' </summary>
    ''' <remarks>This function is inherently asynchronous</remarks>
    Function ChangePassword(oldPassword As String, newPassword As String) As Task(Of BooleanResult)

    ''' <summary>
    ''' Log out current user.
    ''' </summary>
    Function Logout() As VoidResult

    ''' <summary>
    ''' Close the supplied session.
    ''' </summary>
    Function CloseOtherSession(sessionId As String) As BooleanResult

#End Region

#Region "Version related"

    ''' <summary>
    ''' Return version information
    ''' </summary>
    Function ApplicationGetVersion() As ObjectResult(Of ApplicationVersion)

    ''' <summary>
    ''' Client calls on connect to version check
    ''' </summary>
    Function ReportClientVersion(clientSoftware As String, clientSoftwareVersion As String) As VoidResult
    ''' <summary>
    ''' Same call with browser details added. Removing either overload breaks any client still
    ''' calling that form.
    ''' </summary>
    Function ReportClientVersion(clientSoftware As String, clientSoftwareVersion As String, clientBrowserInformation As String) As VoidResult

#End Region

#Region "RES database access"

    ''' <summary>
    ''' Get databases.
    ''' </summary>
    Function ReadDatabases() As ObjectResult(Of List(Of DatabaseDescription))

    ''' <summary>
    ''' Get database settings
    ''' </summary>
    Function GetDatabaseSettings() As ObjectResult(Of DatabaseSettings)

    ''' <summary>
    ''' Write database settings
    ''' </summary>
    Function WriteDatabaseSettings(settings As DatabaseSettings) As Task(Of BooleanResult)

    ''' <summary>
    ''' To get the summarised read/write, template and playlist settings.  Not the plugin type items like playlist items.
    ''' This function is inherently asynchronous
    ''' </summary>
    Function ReadEnabledRESFeatures() As ObjectResult(Of EnabledRESFeaturesInfo)

#End Region

#Region "Station info and settings"
    ''' <summary>
    ''' To get a list of all stations and information about the station.
    ''' This function is inherently asynchronous
    ''' </summary>
    Function ReadStations(stationType As StationInfo.StationTypeEnum) As ObjectResult(Of List(Of StationInfo))

    ''' <summary>
    ''' Read list of stations that have the specified Features enabled.
    ''' </summary>
    ''' <remarks>This function is inherently asynchronous</remarks>
    Function ReadFeatureEnabledStations(stationType As StationInfo.StationTypeEnum, features As EnablerCodeFeaturesFlags) As Task(Of ObjectResult(Of List(Of StationInfo)))

    ''' <summary>
    ''' Awaitable, unlike GetStationSettings, which returns its result directly for the same
    ''' stationId.
    ''' </summary>
    Function ReadStationEnablerCodeInfo(stationId As Integer) As Task(Of ObjectResult(Of StationEnablerCodeInfo))

    ''' <summary>
    ''' To get a list of all stations and information about the station.
    '''     a list of all enabled stations
    '''     stations with an active enabler code
    '''     stations with an activated message
    '''     stations in list x with a disabled message
    ''' </summary>
    Function GetStationSettings(stationId As Integer) As ObjectResult(Of StationSettings)

    ''' <summary>
    '''  To write a stations settings back to the database.
    ''' This function is inherently asynchronous
    ''' </summary>
    Function WriteStationSettings(settings As StationSettings) As Task(Of BooleanResult)

#End Region


#Region "Media Information"

    ''' <summary>
    ''' Who am I?
    ''' </summary>
    Function GetCurrentMyriadUser() As ObjectResult(Of MyriadUser)

    Function ReadMediaLocationLastModifiedUtc(mediaId As Integer) As ObjectResult(Of DateTime)

    ''' <summary>
    ''' The whole image comes back as one byte array inside the result, so it travels in a
    ''' single response.
    ''' </summary>
    Function ReadMediaImage(mediaId As Integer, imageType As MediaImage.ImageTypeEnum) As ObjectResult(Of Byte())

    ''' <summary>
    ''' As with ReadMediaImage, the full logo is returned in one byte array.
    ''' </summary>
    Function ReadStationLogoImage(stationId As Integer) As ObjectResult(Of Byte())

#End Region

#Region "Smart Info and attributes"
    ''' <summary>
    ''' To get the Smart Info, from the smart info plugin from the metadata for a media item
    ''' This function is inherently asynchronous
    ''' </summary>
    Function ReadSmartInfoForMediaItemAsync(mediaId As Integer) As Task(Of ObjectResult(Of SmartInfo.SmartInfoItem))

    ''' <summary>
    ''' To get the Smart Info, from the Log Item's metadata
    ''' This function is inherently asynchronous
    ''' </summary>
    Function ReadSmartInfoForLogItemAsync(logReference As Integer) As Task(Of ObjectResult(Of SmartInfo.SmartInfoItem))

    ''' <summary>
    ''' To get attribute information e.g. for artist song relationship
    ''' This function is inherently asynchronous
    ''' </summary>
    Function ReadAttributeTypesAsync() As Task(Of ObjectResult(Of List(Of AttributeTypeInfo)))

    ''' <summary>
    ''' Read a single station attribute.  Throws an exception if the station attribute has not been found
    ''' </summary>
    Function GetStationAttribute(stationId As Integer, itemType As MediaItemTypes, attributeType As Integer, attributeNumber As Integer) As ObjectResult(Of StationAttribute)

    ''' <summary>
    ''' To get a specific, or collection of Station Attributes from the metadata for a media item.
    ''' This function is inherently asynchronous
    ''' </summary>
    Function ReadStationAttributesAsync(stationId? As Integer, itemType? As MediaItemTypes, attributeType? As Integer) As Task(Of ObjectResult(Of List(Of StationAttribute)))

    ''' <summary>
    ''' To get a specific Station Attribute from the metadata for a media item.
    ''' </summary>
    Function ReadStationAttributesSync(stationId? As Integer, itemType? As MediaItemTypes, attributeType? As Integer) As ObjectResult(Of List(Of StationAttribute))

    ''' <summary>
    ''' Read the attribute types that are enabled
    ''' </summary>
    ''' <remarks>Added to support smartinfo news and weather selection per station</remarks>
    Function ReadActiveStationAttributesAsync(stationId? As Integer) As Task(Of ObjectResult(Of List(Of AttributeType)))

    ''' <summary>
    ''' Read customer 0 active attribute types
    ''' Read station specif active attribute types (from station enabler codes table)
    ''' Read intersection of distinct active attributes
    ''' </summary>
    Function ReadActiveChildAttributesForParentAttributeAsync(stationId As Integer, itemType As MediaItemTypes, parentAttributeType As Integer, parentAttributeNumber As Integer, childAttributeType As Integer) As Task(Of ObjectResult(Of List(Of Integer)))

    ''' <summary>
    ''' To set / delete attribute values for metadata
    ''' This function is inherently asynchronous
    ''' </summary>
    Function WriteStationAttributes(stationId As Integer, itemType As MediaItemTypes, attributeType As Integer, attributes As List(Of StationAttribute)) As Task(Of BooleanResult)

#End Region

#Region "Split Groups"
    ''' <summary>
    ''' Read all split groups for a station.
    ''' </summary>
    ''' <remarks>This function is inherently asynchronous</remarks>
    Function ReadSplitGroups(ByVal stationId As Integer) As Task(Of ObjectResult(Of List(Of SplitGroup)))

    ''' <summary>
    ''' Write a collection of split groups.  Used for station syncing.  Replaces all existing split groups and their Members
    ''' </summary>
    ''' <remarks>This function is inherently asynchronous</remarks>
    Function WriteSplitGroups(ByVal stationId As Integer, ByVal items As List(Of SplitGroup), ByVal replaceAllExisting As Boolean) As Task(Of BooleanResult)

    ''' <summary>
    ''' Read list of all split group ranges.
    ''' </summary>
    Function ReadSplitGroupRanges() As ObjectResult(Of List(Of SplitGroupRange))

    ''' <summary>
    ''' Write list of all split group ranges.  Replaces all existing ranges
    ''' </summary>
    Function WriteSplitGroupRanges(ranges As List(Of SplitGroupRange)) As BooleanResult
#End Region

#Region "LiveRead - Scripts"

    ''' <summary>
    ''' Return a list of read scripts available on this system
    ''' </summary>
    Function ReadLiveReadScripts() As ObjectResult(Of List(Of LiveReadScriptInfo))

    ''' <summary>
    ''' Return the HTML script for the reference
    ''' </summary>
    Function ReadLiveReadScript(reference As String) As ObjectResult(Of String)
#End Region

#Region "Anywhere Preferences"
    ''' <summary>
    ''' Read the preferences
    ''' </summary>
    ''' <remarks>Added to support ftp file copy and jingle creator preferences</remarks>
    Function ReadAnywherePreferences() As ObjectResult(Of AnywherePreferences)

    ''' <summary>
    ''' Write the preferences
    ''' </summary>
    ''' <remarks>Added to support ftp file copy and jingle creator preferences</remarks>
    Function WriteAnywherePreferences(preferences As AnywherePreferences) As BooleanResult
#End Region

#Region "Tracking"
    ''' <summary>
    ''' Both dictionaries are keyed by name; props carries text values and metrics numeric ones,
    ''' as their declared types require.
    ''' </summary>
    Function TrackEvent(eventName As String, props As Dictionary(Of String, String), metrics As Dictionary(Of String, Double)) As VoidResult
    ''' <summary>
    ''' The result has the same shape as the props parameter of TrackEvent.
    ''' </summary>
    Function GetExampleTrackEventParams() As ObjectResult(Of Dictionary(Of String, String))
#End Region

#Region "TimeAsWords"
    Function GetTimeAsWords(time As DateTime) As StringResult
#End Region

#Region "Dynamic Macro Support"
    ''' <summary>
    ''' The first three calls return structured lists; the Text and Html calls each return one
    ''' string.
    ''' </summary>
    Function GetAllCommands() As ObjectResult(Of List(Of CommandDetailsStructure))
    Function GetAllCommandExamples() As ObjectResult(Of List(Of CommandExampleStructure))
    Function GetAllCommandLanguageStrings() As ObjectResult(Of List(Of CommandLanguageStructure))
    Function GetAvailableCommandsText() As StringResult
    Function GetAvailableCommandsHtml() As StringResult
#End Region

#Region "Jingle Creator Presets"
    ''' <summary>
    ''' Every preset call is scoped by presetType; DeletePreset identifies the preset by name
    ''' rather than by a PresetItem.
    ''' </summary>
    Function ReadPresets(presetType As Presets.PresetTypeEnum) As Task(Of ObjectResult(Of List(Of PresetItem)))
    Function SavePreset(presetType As Presets.PresetTypeEnum, preset As PresetItem) As Task(Of BooleanResult)
    Function DeletePreset(presetType As Presets.PresetTypeEnum, presetName As String) As Task(Of BooleanResult)
#End Region

#Region "OnAir Control"
    ''' <summary>
    ''' Returns the name and the s-number of the current controller
    ''' </summary>
    Function ReadOnAirControllerInformation() As ObjectResult(Of OnAirControllerInformation)
#End Region

#Region "Locations"
    ''' <summary>
    ''' Locations are generally those with a playout software license
    ''' </summary>
    Function ReadPlayoutLocations() As Task(Of ObjectResult(Of List(Of LocationInfo)))

    ''' <summary>
    ''' Read locations of any software depending on the input params
    ''' </summary>
    Function ReadLocations(softwareTypes As List(Of LocationInfo.SoftwareTypeEnum)) As Task(Of ObjectResult(Of List(Of LocationInfo)))
#End Region

#Region "LiveRoom"
    ''' <summary>
    ''' LiveRoom pairing is per location: pairing takes the room id and studio key, while lookup
    ''' and removal need the location id alone.
    ''' </summary>
    Function GetLiveRoomIdForLocation(ByVal locationId As Integer) As Task(Of StringResult)
    ''' <summary>
    ''' Despite the name, no location is passed here; the only input is invitationType.
    ''' </summary>
    Function GetLiveRoomJoinParametersForLocation(invitationType As String) As Task(Of StringResult)
    Function PairLiveRoomWithLocation(locationId As Integer, roomID As String, studioKey As String) As Task(Of BooleanResult)
    Function RemoveLiveRoomFromLocation(locationId As Integer) As Task(Of BooleanResult)
#End Region

#Region "WebShelf"
    ''' <summary>
    ''' Staging files are addressed by file name only.
    ''' </summary>
    Function DeleteFileFromStaging(filename As String) As BooleanResult
    Function GetAllFilenamesInStaging() As ObjectResult(Of List(Of String))
#End Region

#Region "File Conversion"
    ''' <summary>
    ''' Progress is looked up by the request GUID, passed as a String rather than a Guid.
    ''' </summary>
    Function GetFileConversionProgress(requestGuid As String) As ObjectResult(Of ConversionProgress)
#End Region

#Region "Reports"

    ''' <summary>
    ''' Both reports are awaitable and take no parameters.
    ''' </summary>
    Function ReadStationInformationReport() As Task(Of ObjectResult(Of List(Of ReportItem)))
    Function ReadSoftwareVersionSummaryReport() As Task(Of ObjectResult(Of List(Of ReportItem)))
#End Region

#Region "Result classes"

    Class LogItemSequenceResult
        Inherits ResultBase

        ''' <summary>
        ''' Public field rather than a property; it stays Nothing until a constructor or caller
        ''' sets it.
        ''' </summary>
        Public Result As LogItemSequence

        ''' <summary>
        ''' Leaves Result as Nothing, so Result must be set before ToString is used.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(sequence As LogItemSequence)
            Result = sequence
        End Sub

        ''' <summary>
        ''' The base default constructor runs implicitly before FailMessage is assigned here.
        ''' </summary>
        Public Sub New(sequence As LogItemSequence, failMessage As String)
            Result = sequence
            MyBase.FailMessage = failMessage
        End Sub

        ''' <summary>
        ''' VB requires MyBase.New to be the first statement, so the base takes the exception
        ''' before Result is stored.
        ''' </summary>
        Public Sub New(sequence As LogItemSequence, ex As Exception)
            MyBase.New(ex)
            Result = sequence
        End Sub

        ''' <summary>
        ''' Result.ToString is called directly, so Result must not be Nothing here. The base
        ''' text is appended with no separator between the two parts.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return String.Format("{0}", Result.ToString) & MyBase.ToString
        End Function
    End Class

    ''' <summary>
    ''' CurrentUtcOffset is a single TimeSpan, so it only holds for the moment it was read;
    ''' TimeZoneInfo is needed to work out the offset at any other instant.
    ''' </summary>
    Class TimeZoneResult
        Inherits ResultBase

        Public Property TimeZoneInfo As TimeZoneInfo
        Public Property CurrentUtcOffset As TimeSpan
    End Class

    ''' <summary>
    ''' RES times are non-nullable; the three playout times are Nullable, and ToString leaves
    ''' out any without a value.
    ''' </summary>
    Class CurrentTimeResult
        Inherits ResultBase

        Public Property RESTimeUtc As DateTime
        Public Property RESTimeLocal As DateTime
        Public Property PlayoutRequestTimeUtc As DateTime?
        Public Property PlayoutTimeUtc As DateTime?
        Public Property PlayoutTimeLocal As DateTime?

        ''' <summary>
        ''' With no playout times this gives two lines: "RESUtc: ..." then "RESLocal: ... "
        ''' ending in a space and no line break. Each playout value present is appended straight
        ''' after that space and ends with vbCrLf.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim text As String = String.Format("RESUtc: {0} {1}RESLocal: {2} ", RESTimeUtc.ToString, vbCrLf, RESTimeLocal.ToString)
            If PlayoutRequestTimeUtc.HasValue Then
                text = text & String.Format("PlayoutRequestTimeUtc: {0}", PlayoutRequestTimeUtc.Value.ToString) & vbCrLf
            End If
            If PlayoutTimeUtc.HasValue Then
                text = text & String.Format("PlayoutTimeUtc: {0}", PlayoutTimeUtc.Value.ToString) & vbCrLf
            End If
            If PlayoutTimeLocal.HasValue Then
                text = text & String.Format("PlayoutTimeLocal: {0}", PlayoutTimeLocal.Value.ToString) & vbCrLf
            End If
            Return text
        End Function
    End Class

    ''' <summary>
    ''' Extends BooleanResult and adds ReconnectKey, so the success flag and the key come back
    ''' together in one result.
    ''' </summary>
    Class LoginWithOTPCodeResult
        Inherits BooleanResult

        ''' <summary>
        ''' Filled on a successful LoginWithOTPCode, per that call's contract.
        ''' </summary>
        Public Property ReconnectKey As String
    End Class

    ''' <summary>
    ''' Plain class, not a ResultBase; ReadEnabledRESFeatures returns it wrapped in
    ''' ObjectResult, which carries the outcome.
    ''' </summary>
    Class EnabledRESFeaturesInfo
        Public Property LogEditing As Boolean
        Public Property MediaManagement As Boolean
        Public Property StudioControl As Boolean
        Public Property News As Boolean
        Public Property NewsMaxConcurrentUsers As Integer
        Public Property NewsUserMaxSessions As Integer
        Public Property UserManagement As Boolean
        Public Property ScheduleManagement As Boolean
    End Class

#End Region

End Interface
