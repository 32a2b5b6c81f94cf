Option Strict On
Option Explicit On

Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5.News
Imports GaldeLio.MyriadDatabaseCore5.News.Database
Imports GaldeLio.MyriadDatabaseCore5.News.SendTo
Imports GaldeLio.MyriadDatabaseCore5.News.Stories


Namespace News

    ''' <summary>
    ''' Most members return a Task; GetNewNewsStory and GetNewsDatabaseCompatibilityLevel answer
    ''' synchronously. Image data travels as a whole Byte array in one call, so a large attachment
    ''' means one large message.
    ''' </summary>
    Public Interface INewsSr

        ''' <summary> Open the specified news database </summary>
        Function OpenNewsDatabase(dbName As String) As Task(Of OpenNewsDatabaseResult)

        ''' <summary> Close the current news database </summary>
        Function CloseNewsDatabase() As Task(Of VoidResult)

        ''' <summary> Return a new un-written story - designed for non-DB wprking environments </summary>
        Function GetNewNewsStory() As ObjectResult(Of Story)

        ''' <summary> Read the specified story </summary>
        Function ReadNewsStory(reference As Integer) As Task(Of ObjectResult(Of Story))

        ''' <summary> Write the story. If successful, story.Reference will be updated with a valid (new if
        ''' necessary) story reference. </summary>
        Function WriteNewsStory(story As Story) As Task(Of IntegerResult)

        Function DeleteNewsStory(reference As Integer) As Task(Of BooleanResult)
        ''' <summary>
        ''' Archiving is a separate call from deletion; both report only success or failure.
        ''' </summary>
        Function ArchiveNewsStory(reference As Integer) As Task(Of BooleanResult)

        ''' <summary> Add the specified image attachment to the story </summary>
        Function AddNewsStoryImageAttachment(storyReference As Integer, filename As String, data() As Byte) As Task(Of StringResult)

        ''' <summary> Read the specified story image attachment </summary>
        Function ReadNewsStoryImageAttachment(storyReference As Integer, filename As String) As Task(Of ObjectResult(Of Byte()))

        ''' <summary> Read the infos for the story image attachments for the speciified story</summary>
        Function ReadNewsStoryImageAttachmentInfos(storyReference As Integer) As Task(Of ObjectResult(Of List(Of String)))

        ''' <summary> Delete the specified story image attachment </summary>
        Function DeleteNewsStoryImageAttachment(storyReference As Integer, filename As String) As Task(Of BooleanResult)

        ''' <summary> Search for stories matching the parameters </summary>
        Function SearchNewsStories(params As SearchStoriesParams) As Task(Of INewsDatabase.SearchNewsStoriesResults)

        ''' <summary> Return the available news story categories </summary>
        Function ReadNewsStoryCategories() As Task(Of ObjectResult(Of List(Of Category)))

        ''' <summary> Retrieve the edit history for the specified story </summary>
        Function ReadNewsStoryEditHistory(storyReference As Integer) As Task(Of ObjectResult(Of List(Of EditHistoryItem)))

        ''' <summary> Read all icon images - return a dictionary of keys=category.Icon, values = icon image byte arrays </summary>
        Function GetNewsCategoryIcons() As Task(Of ObjectResult(Of Dictionary(Of String, Byte())))

        ''' <summary> Check if specified story category is in use for any stories or bulletins </summary>
        Function IsNewsStoryCategoryInUse(category As Integer) As Task(Of BooleanResult)

        ''' <summary> Check if specified story priority is in use for any stories </summary>
        Function IsNewsStoryPriorityInUse(priority As Integer) As Task(Of BooleanResult)

        ''' <summary> Return the available news location names </summary>
        Function ReadNewsLocationNames() As Task(Of ObjectResult(Of List(Of String)))

        ''' <summary> Retrieve the available bulletin categories </summary>
        Function ReadNewsBulletinCategories() As Task(Of ObjectResult(Of List(Of Category)))

        ''' <summary> Check if specified bulletin category is in use for any stories or bulletins </summary>
        Function IsNewsBulletinCategoryInUse(category As Integer) As Task(Of BooleanResult)

        ''' <summary> Retrieve the edit history for the specified bulletin </summary>
        Function ReadNewsBulletinEditHistory(reference As Integer) As Task(Of ObjectResult(Of List(Of EditHistoryItem)))
        ''' <summary>
        ''' Takes the same SearchStoriesParams type as SearchNewsStories but returns bulletin
        ''' results.
        ''' </summary>
        Function SearchNewsBulletins(params As SearchStoriesParams) As Task(Of INewsDatabase.SearchNewsBulletinsResults)

        ''' <summary> Retrieve the specified bulletin </summary>
        Function ReadNewsBulletin(reference As Integer) As Task(Of ObjectResult(Of MyriadDatabaseCore5.News.Bulletins.Bulletin))

        ''' <summary> Write the bulletin. If successful, bulletin.Reference will be updated with a valid (new if
        ''' necessary) story reference. </summary>
        Function WriteNewsBulletin(bulletin As MyriadDatabaseCore5.News.Bulletins.Bulletin) As Task(Of IntegerResult)

        ''' <summary> Delete the specified bulletin </summary>
        Function DeleteNewsBulletin(reference As Integer) As Task(Of BooleanResult)

        ''' <summary> Read the news database settings </summary>
        Function ReadNewsDatabaseSettings() As Task(Of ObjectResult(Of NewsDatabaseSettings))

        ''' <summary> Read the news database settings - replacement for non-SR ReadNewsDatabaseSettings </summary>
        Function GetNewsDatabaseSettings() As Task(Of ObjectResult(Of NewsDatabaseSettings))

        ''' <summary> MyriadNews4 comaptibility - return the lot </summary>
        Function GetNewsStoryCategories() As Task(Of ObjectResult(Of List(Of Category)))

        ''' <summary> MyriadNews4 comaptibility - return the lot </summary>
        Function GetNewsStoryPriorities() As Task(Of ObjectResult(Of List(Of Category)))

        ''' <summary> MyriadNews4 comaptibility - return the lot </summary>
        Function GetNewsBulletinCategories() As Task(Of ObjectResult(Of List(Of Category)))

        ''' <summary> Return the list of all send to locations </summary>
        Function GetNewsSendToLocations() As Task(Of ObjectResult(Of List(Of SendToLocation)))

        ''' <summary> Return the send to location image </summary>
        Function ReadNewsSendToLocationImage(sendToLocationId As Integer) As Task(Of ObjectResult(Of Byte()))

        ''' <summary> Publish the story to the specified location </summary>
        Function PublishNewsStoryToSendTo(storyReference As Integer, sendToLocationId As Integer, params As SendToParams) As Task(Of BooleanResult)

        ' ================================================================================================================
        ' Connect/Disconnect
        ' ================================================================================================================

        ''' <summary> News connections report their compatibility level </summary>
        Enum NewsDatabaseCompatibilityLevelEnum
            ''' <summary>
            ''' None is implicitly 0, below both real levels, so a numeric test such as level &gt;=
            ''' News5 excludes it, and News4 passes level &gt;= News4.
            ''' </summary>
            None
            News4 = 4
            News5 = 5
        End Enum

        ''' <summary> Return News Database Compatibility level - determines which methods can be used </summary>
        Function GetNewsDatabaseCompatibilityLevel() As EnumResult(Of NewsDatabaseCompatibilityLevelEnum)

        ''' <summary>
        ''' Only settable properties and the implicit default constructor, so an instance can be
        ''' created empty and filled by a serializer.
        ''' </summary>
        Class ActiveUserLocations
            Public Property SessionId As String
            Public Property SessionStartUtc As DateTime
        End Class

        ''' <summary>
        ''' Each constructor mirrors a BooleanResult form, so callers build success and failure the
        ''' same way as with other results.
        ''' </summary>
        Class OpenNewsDatabaseResult
            Inherits BooleanResult
            ''' <summary>
            ''' The parameterless form lets serializers such as Json.NET create the object before
            ''' setting its properties.
            ''' </summary>
            Public Sub New()
            End Sub
            Public Sub New(result As Boolean)
                MyBase.New(result)
            End Sub
            ''' <summary>
            ''' No MyBase.New here, so the base parameterless constructor runs first; Result and
            ''' FailMessage are then set directly.
            ''' </summary>
            Public Sub New(result As Boolean, failMessage As String)
                Me.Result = result
                Me.FailMessage = failMessage
            End Sub
            Public Sub New(result As Boolean, ex As Exception)
                MyBase.New(result, ex)
            End Sub

            ''' <summary>
            ''' No constructor sets these, so they stay 0 and Nothing unless filled. A reader must
            ''' allow a Nothing list, and an unset id reads as 0.
            ''' </summary>
            Public Property OpenStationId As Integer
            Public Property ActiveUserLocations As List(Of ActiveUserLocations)
        End Class

        ' ================================================================================================================
        ' Collaboration @ CorallationProgramme (future)
        ' ================================================================================================================

        ''' <summary> Return all author users for the news editor corollation Menu </summary>
        Function ReadAllAuthorUsers() As Task(Of ObjectResult(Of List(Of MyriadNewsUserInfo)))
        ''' <summary>
        ''' Returns the same MyriadNewsUserInfo type as ReadAllAuthorUsers; IsEditor lets one type
        ''' describe either kind of user.
        ''' </summary>
        Function ReadAllEditorUsers() As Task(Of ObjectResult(Of List(Of MyriadNewsUserInfo)))

        Class MyriadNewsUserInfo
            Public Property UserReference As Integer
            Public Property Name As String
            Public Property LoginName As String
            ''' <summary>
            ''' Defaults to False when never set, so an unset flag reads as not an editor.
            ''' </summary>
            Public Property IsEditor As Boolean
        End Class

        ' ================================================================================================================
        ' New edit history functions
        ' ================================================================================================================

        Function SearchNewsEditHistory(params As SearchNewsEditHistoryParams) As Task(Of ObjectResult(Of List(Of EditHistoryItem)))

    End Interface

End Namespace
