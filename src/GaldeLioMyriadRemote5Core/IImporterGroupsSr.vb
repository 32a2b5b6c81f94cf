Option Strict On
Option Explicit On

Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.ImporterGroups
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadMediaEngineCore5

''' <summary>
''' Groups are addressed by Integer reference in the read, delete and log calls; logs within a
''' group are addressed by name.
''' </summary>
Public Interface IImporterGroupsSr

    Function ReadImporterGroup(groupReference As Integer) As Task(Of ObjectResult(Of ImporterGroup))
    ''' <summary>
    ''' locationId is nullable, so callers may pass Nothing as well as an id.
    ''' </summary>
    Function ReadImporterGroups(locationId As Integer?) As Task(Of ObjectResult(Of List(Of ImporterGroup)))
    Function WriteImporterGroup(group As ImporterGroup) As Task(Of IntegerResult)
    Function DeleteImporterGroup(groupReference As Integer) As Task(Of BooleanResult)

    ''' <summary> Return the names of all logs that the client has written to for the specified importer group </summary>
    Function ReadAvailableImporterGroupLogs(groupReference As Integer) As Task(Of ObjectResult(Of List(Of String)))

    ''' <summary> Return all log enries for the specified log from the specified importer group </summary>
    Function ReadImporterGroupLogItems(groupReference As Integer, logName As String) As Task(Of ObjectResult(Of List(Of AppLogItemStruct)))

End Interface
