Imports System.ComponentModel
Imports GaldeLio.Common5
Imports GaldeLio.MyriadDatabaseCore5.MyriadTasks
Imports Microsoft.AspNet.SignalR
Imports Microsoft.AspNet.SignalR.Hubs

''' <summary>The hub whose context a server hands to MyriadTaskCallbackSR.</summary>
Public Class CallbackTestHub
  Inherits Hub(Of ICallbackSr)
End Class

''' <summary>Sees every message that SignalR sends out through the hub pipeline.</summary>
Public Class SentMessages
  Inherits HubPipelineModule

  ''' <summary>
  ''' Every outgoing message is recorded here, and the list is shared by all tests in the process,
  ''' so each test uses its own creator name and reads back only that user's group. Adding and
  ''' reading both lock the list.
  ''' </summary>
  Public Shared ReadOnly Sent As New List(Of (Signal As String, Method As String, Args As Object()))
  Public Shared ReadOnly Context As IHubContext(Of ICallbackSr)

  ''' <summary>
  ''' This shared constructor runs once, on first use of the type. NewCallback reads Context, so the
  ''' module is in the global pipeline before any callback sends.
  ''' </summary>
  Shared Sub New()
    GlobalHost.HubPipeline.AddModule(New SentMessages)
    Context = GlobalHost.ConnectionManager.GetHubContext(Of CallbackTestHub, ICallbackSr)()
  End Sub

  ''' <summary>
  ''' Returning True lets every message go on; the module only records it.
  ''' </summary>
  Protected Overrides Function OnBeforeOutgoing(context As IHubOutgoingInvokerContext) As Boolean
    SyncLock Sent
      Sent.Add((context.Signal, context.Invocation.Method, context.Invocation.Args))
    End SyncLock
    Return True
  End Function

  ''' <summary>The messages sent to one user's group, as "Method(arg,...)".</summary>
  Public Shared Function ToUser(login As String) As List(Of String)
    SyncLock Sent
      ' SignalR names a group signal "hg-" plus the hub name, a dot and the group name. The tests
      ' expect the group "U:" plus the login in upper case, so "Anna" is read back as "ANNA". Args
      ' are joined by their ToString, so objects show as their type names.
      Return Sent.Where(Function(m) m.Signal = $"hg-CallbackTestHub.U:{login}").
        Select(Function(m) $"{m.Method}({String.Join(",", m.Args)})").ToList()
    End SyncLock
  End Function
End Class

Public Class TaskCallbackTests

  Private Shared Function NewCallback() As MyriadTaskCallbackSR
    ' CallbackId 7 is the id that shows as an argument in every expected message.
    Return New MyriadTaskCallbackSR With {.CallbackId = 7, .HubContext = SentMessages.Context}
  End Function

  <Fact>
  Public Sub TaskStatusGoesToTheCreatorsGroup()
    Dim task As New MyriadTaskBase With {.CreatorLoginName = "Anna", .Progress = New ProgressClassTracker}
    Dim callback = NewCallback()

    callback.HandleStatusChange(task, MyriadTaskBase.TaskStatusEnum.Running)
    callback.HandleActionAdded(task, Nothing, New ProgressItem With {.SequenceIndex = 2})
    callback.HandleCurrentActionCaptionChangedEvent(task, Nothing, "Converting")
    callback.HandleStatusChange(task, MyriadTaskBase.TaskStatusEnum.ExitOK)
    callback.HandleStatusChange(task, MyriadTaskBase.TaskStatusEnum.Canceled)

    ' Running sends the status and then a ProgressRequestDisplay with the tracker. ExitOK and
    ' Canceled each send the status and then a ProgressReleaseDisplay. The fourth status argument
    ' is empty, so each status string ends in a comma.
    Assert.Equal({$"TaskStatusChanged({task.TaskGuid},7,Running,)", "ProgressRequestDisplay(7,GaldeLio.Common5.ProgressClassTracker)",
                  "ProgressAddActionItem(7,GaldeLio.Common5.ProgressItem)", "ProgressCurrentActionCaptionChanged(7,Converting)",
                  $"TaskStatusChanged({task.TaskGuid},7,ExitOK,)", "ProgressReleaseDisplay(7)",
                  $"TaskStatusChanged({task.TaskGuid},7,Canceled,)", "ProgressReleaseDisplay(7)"}, SentMessages.ToUser("ANNA"))
  End Sub

  <Fact>
  Public Sub ProgressIsRoundedAndOnlyMovesOfMoreThanFiveAreSent()
    Dim task As New MyriadTaskBase With {.CreatorLoginName = "bob"}
    Dim callback = NewCallback()
    Dim action As New ProgressItem With {.SequenceIndex = 3}
    Dim lateStarter As New ProgressItem With {.SequenceIndex = 4, .Progress = 50}
    ' Traced against the expected list: 0 is sent as 0. 3 is not sent. 7.6 rounds to 8 and is
    ' sent. 12 is only 4 past 8 and is not sent. 99.6 rounds to 100 and is sent.
    For Each value In {0, 3, 7.6, 12, 99.6}
      action.Progress = value
      callback.HandleProgressActionItemPropertyChanged(task, Nothing, action, New PropertyChangedEventArgs("Progress"))
    Next
    ' The second item, already at 50, adds no message. The Caption change instead sends one
    ' ProgressActionItemEvent carrying the item and the event args.
    callback.HandleProgressActionItemPropertyChanged(task, Nothing, lateStarter, New PropertyChangedEventArgs("Progress"))
    callback.HandleProgressActionItemPropertyChanged(task, Nothing, action, New PropertyChangedEventArgs("Caption"))

    Assert.Equal({"ProgressActionItemProgress(7,3,0)", "ProgressActionItemProgress(7,3,8)", "ProgressActionItemProgress(7,3,100)",
                  "ProgressActionItemEvent(7,GaldeLio.Common5.ProgressItem,System.ComponentModel.PropertyChangedEventArgs)"},
                 SentMessages.ToUser("BOB"))
  End Sub

  <Fact>
  Public Sub DisposeForgetsTheLastProgressSent()
    Dim task As New MyriadTaskBase With {.CreatorLoginName = "carol"}
    Dim callback = NewCallback()
    Dim action As New ProgressItem With {.SequenceIndex = 1}
    callback.HandleProgressActionItemPropertyChanged(task, Nothing, action, New PropertyChangedEventArgs("Progress"))

    ' Before Dispose one report of 0 has been sent. After Dispose, a report of 50 adds no message.
    callback.Dispose()
    action.Progress = 50
    callback.HandleProgressActionItemPropertyChanged(task, Nothing, action, New PropertyChangedEventArgs("Progress"))

    Assert.Equal({"ProgressActionItemProgress(7,1,0)"}, SentMessages.ToUser("CAROL"))
  End Sub

  <Fact>
  Public Sub StatusIsNotSentWithoutProgress()
    ' Progress is left unset on this task, so the status change must send nothing to its group.
    Dim noProgress As New MyriadTaskBase With {.CreatorLoginName = "dave"}

    NewCallback().HandleStatusChange(noProgress, MyriadTaskBase.TaskStatusEnum.Running)

    Assert.Empty(SentMessages.ToUser("DAVE"))
  End Sub

End Class
