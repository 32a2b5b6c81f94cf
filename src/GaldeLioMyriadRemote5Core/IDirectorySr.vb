' Declares the asynchronous contract for directory work: contacts and their accounts, passwords
' and one-time-password keys, categories, security groups, permissions, event history and a user
' summary report. Every member returns a Task wrapping a result object rather than a bare value,
' so callers await the call and then inspect that result for the outcome. Nested classes carry the
' multi-field inputs for contact search and history queries, and the outcome of creating an
' account.
Imports GaldeLio.Common5
Imports GaldeLio.Directory5
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5.Reports

Public Interface IDirectorySr

#Region "Contacts"
    Function GetNewContact() As Task(Of ObjectResult(Of Contact))
    Function ReadContact(contactReference As Integer) As Task(Of ObjectResult(Of Contact))
    Function ReadContactByLoginName(loginName As String) As Task(Of ObjectResult(Of Contact))
    Function ReadContacts(params As ReadContactsParams) As Task(Of ObjectResult(Of List(Of FilteredContact)))

    Function WriteContact(contact As Contact) As Task(Of IntegerResult)
    Function DeleteContact(contactReference As Integer) As Task(Of BooleanResult)

    ''' <summary>
    ''' The returned CreateAccountResult can carry both a new password and a failure message, so
    ''' callers should check both.
    ''' </summary>
    Function CreateSoftwareAccount(loginName As String, fullName As String, requestedPermissions As List(Of String)) As Task(Of CreateAccountResult)
    Function ClearUserOTPKey(contactReference As Integer) As Task(Of BooleanResult)
    Function SetUserPassword(contactReference As Integer, newPasswordMD5 As String) As Task(Of BooleanResult)
#End Region

#Region "Contact Categories"
    Function ReadContactCategories() As Task(Of ObjectResult(Of List(Of Category)))

#End Region
#Region "Security Groups"
    Function ReadContactSecurityGroups() As Task(Of ObjectResult(Of List(Of SecurityGroup)))

#End Region

#Region "Permissions"
    Function ReadContactApplicationPermissionInfos() As Task(Of ObjectResult(Of List(Of ApplicationPermissionInfo)))

    Function ReadContactPermissions(contactReference As Integer) As Task(Of ObjectResult(Of PermissionsList))
    Function ReadContactSecurityGroupPermissions(securityGroupReference As Integer) As Task(Of ObjectResult(Of PermissionsList))
    Function WriteContactSecurityGroupPermissions(securityGroupReference As Integer, permissions As PermissionsList) As Task(Of BooleanResult)
#End Region

#Region "Event History"
    Function ReadRegisteredApplicationAreas() As Task(Of ObjectResult(Of List(Of KeyValuePair(Of Integer, String))))
    Function ReadRegisteredEvents(applicationAreaId As Integer) As Task(Of ObjectResult(Of List(Of KeyValuePair(Of Integer, String))))

    Function ReadDirectoryLocationNames() As Task(Of ObjectResult(Of List(Of String)))
    Function ReadDirectoryHistory(params As ReadDirectoryHistoryParams) As Task(Of ObjectResult(Of List(Of EventItem)))
#End Region

#Region "Reports"
    Function ReadUserSummaryReport() As Task(Of ObjectResult(Of List(Of ReportItem)))
#End Region

#Region "Data Types"
    ''' <summary>
    ''' Bundles the filter values that ReadContacts takes as a single argument.
    ''' </summary>
    Class ReadContactsParams
        Property SearchText As String
        Property SelectedCategoryReference As Integer
        Property OnlyShowUsers As Boolean
    End Class

    ''' <summary>
    ''' Builds on ResultBase, which supplies FailMessage and the exception-based constructor that
    ''' this class forwards to.
    ''' </summary>
    Class CreateAccountResult
        Inherits ResultBase

        ''' <summary>
        ''' Leaves NewPassword as Nothing.
        ''' </summary>
        Sub New()
        End Sub

        Sub New(ex As Exception)
            MyBase.New(ex)
        End Sub

        Sub New(newPassword As String)
            Me.NewPassword = newPassword
        End Sub

        ''' <summary>
        ''' Sets both values, so one result can report a failure message while still returning a
        ''' password.
        ''' </summary>
        Sub New(newPassword As String, failMessage As String)
            Me.NewPassword = newPassword
            Me.FailMessage = failMessage
        End Sub

        Property NewPassword As String
    End Class


    ''' <summary>
    ''' Groups every filter for ReadDirectoryHistory into one argument, so new criteria can be added
    ''' without changing the method signature.
    ''' </summary>
    Class ReadDirectoryHistoryParams
        Property ApplicationAreaId As Integer
        Property EventId As Integer
        ''' <summary>
        ''' Both bounds are plain Date values whose names say they are expected in UTC.
        ''' </summary>
        Property StartDateTimeUtc As Date
        Property EndDateTimeUtc As Date

        Property EventType As DirectoryDatabase.EventTypeFilterEnum
        Property SuccessType As EventsSearchParams.DirectoryEventStatusTypeEnum
        Property ContactReference As Integer
        Property LocationName As String
        Property StationName As String
        Property Notes As String
        ''' <summary>
        ''' Qualifies how the Notes text above is matched.
        ''' </summary>
        Property NotesIsWholeWord As Boolean

    End Class

#End Region
End Interface
