' Declares task-management calls that address tasks by Guid. They create test tasks, cancel or
' remove a task, read a task or its status, list the caller's tasks or those for a contact
' reference, and clear finished tasks. Every member returns a Task and must be awaited.
Imports GaldeLio.MyriadCore5.Connections.Responses
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.MyriadTasks

Namespace MyriadTasks

    Public Interface ITasksSr

#Region "Temporary tasks"

        Function CreateTestTask() As Task(Of GuidResult)

        Function CreateAutoRemovingTestTask() As Task(Of GuidResult)

#End Region

        Function CancelTask(taskGuid As Guid) As Task(Of BooleanResult)

        Function RemoveTask(taskGuid As Guid) As Task(Of BooleanResult)

#Region "Reading task status"

        Function GetTaskByGuid(taskGuid As Guid) As Task(Of ObjectResult(Of MyriadTaskBase))

        Function GetTaskStatus(taskGuid As Guid) As Task(Of ObjectResult(Of MyriadTaskStatus))

        Function GetMyTasks() As Task(Of ObjectResult(Of List(Of MyriadTaskBase)))

        Function GetTasksByContactReference(contactReference As Integer) As Task(Of ObjectResult(Of List(Of MyriadTaskBase)))

#End Region

        Function RemoveAllFinishedTasks() As Task(Of BooleanResult)

    End Interface

End Namespace
