' Relays a task's status and progress events to the SignalR group of the user who created the
' task, named "U:" plus the upper-cased login name. Each handler makes client calls through
' HubContext, which must be set before events arrive, and swallows any exception so a failed push
' does not disturb the task. Per-action progress is throttled: values are rounded, 0 and 100 are
' always sent, and others only when IsNumberNear with a margin of 5 says they differ from the last
' value sent for that action.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports GaldeLio.Common5
Imports GaldeLio.MyriadDatabaseCore5.MyriadTasks
Imports Microsoft.AspNet.SignalR
Imports Newtonsoft.Json

Public Class MyriadTaskCallbackSR
    Inherits MyriadDatabaseCore5.MyriadTasks.MyriadTaskCallbackBase
    Implements IDisposable


#Region "Private Fields"

    ''' <summary>
    ''' Last rounded progress sent per action, keyed by the action's hash code; cleared on dispose.
    ''' </summary>
    Private ReadOnly _LastProgressValues As New Dictionary(Of Integer, Double)
    Private disposedValue As Boolean

#End Region ' "Private Fields"


#Region "Public Methods"

    Public Overrides Sub HandleStatusChange(sender As MyriadDatabaseCore5.MyriadTasks.MyriadTaskBase, status As MyriadDatabaseCore5.MyriadTasks.MyriadTaskBase.TaskStatusEnum)
        ' A null sender or a task without a progress object is ignored.
        If sender?.Progress Is Nothing Then Exit Sub

        If HubContext Is Nothing Then Exit Sub

        ' With a null login name the group becomes just "U:".
        Dim Group As String = $"U:{sender?.CreatorLoginName?.ToUpper}"

        Try
            ' The status is pushed first, then a progress display request or release in a separate
            ' try, so one failing does not stop the other.
            HubContext.Clients?.Group(Group)?.TaskStatusChanged(sender.TaskGuid, CallbackId, status, sender.TaskResult)
        Catch ex As Exception
        End Try

        Try

            ' Running asks clients to show progress; Finished, Canceled, ExitOK and ExitNotOK
            ' release it; any other state sends only the status.
            Select Case status

                Case MyriadTaskBase.TaskStatusEnum.Running
                    HubContext?.Clients?.Group(Group)?.ProgressRequestDisplay(CallbackId, sender.Progress)

                Case MyriadTaskBase.TaskStatusEnum.Finished, MyriadTaskBase.TaskStatusEnum.Canceled
                    HubContext?.Clients?.Group(Group)?.ProgressReleaseDisplay(CallbackId)

                Case MyriadTaskBase.TaskStatusEnum.ExitNotOK, MyriadTaskBase.TaskStatusEnum.ExitOK
                    HubContext?.Clients?.Group(Group)?.ProgressReleaseDisplay(CallbackId)

            End Select

        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub HandleCurrentActionCaptionChangedEvent(sender As MyriadDatabaseCore5.MyriadTasks.MyriadTaskBase, progressClass As GaldeLio.Common5.ProgressClass, s As String)
        With sender
            Dim Group As String = $"U:{.CreatorLoginName?.ToUpper}"

            If Not String.IsNullOrWhiteSpace(Group) Then

                Try
                    HubContext?.Clients?.Group(Group).ProgressCurrentActionCaptionChanged(CallbackId, s)
                Catch ex As Exception
                End Try

            End If
        End With
    End Sub

    Public Overrides Sub HandleActionAdded(sender As MyriadDatabaseCore5.MyriadTasks.MyriadTaskBase, progressClass As GaldeLio.Common5.ProgressClass, action As GaldeLio.Common5.ProgressItem)
        With sender
            Dim Group As String = $"U:{.CreatorLoginName?.ToUpper}"

            If Not String.IsNullOrWhiteSpace(Group) Then

                Try
                    HubContext?.Clients?.Group(Group).ProgressAddActionItem(CallbackId, action)
                Catch ex As Exception
                End Try

            End If
        End With
    End Sub

    Public Overrides Sub HandleProgressActionItemPropertyChanged(sender As MyriadDatabaseCore5.MyriadTasks.MyriadTaskBase, progressClass As Object, action As GaldeLio.Common5.ProgressItem, e As ComponentModel.PropertyChangedEventArgs)
        With sender
            Dim Group As String = $"U:{.CreatorLoginName?.ToUpper}"

            If Not String.IsNullOrWhiteSpace(Group) Then

                Try
                    ' Progress changes are throttled; every other property change is forwarded
                    ' unchanged with its event args.
                    Select Case e.PropertyName
                        Case "Progress"
                            ' Rounded to whole percent, so 37.6 becomes 38 before any comparison.
                            Dim prg As Double = Math.Round(action.Progress, 0)
                            Dim sendValue = False

                            ' 0 and 100 always go out so clients see the start and end of each
                            ' action.
                            If prg.Equals(0) OrElse prg.Equals(100) Then
                                sendValue = True
                            Else
                                Dim lastProgressValue As Double
                                ' An action with no stored value gets no intermediate update until
                                ' a 0 or 100 has been sent: a first report of 37 is dropped, but
                                ' after 0 is sent, 37 is compared against 0.
                                If _LastProgressValues.TryGetValue(action.GetHashCode,
                                                                   lastProgressValue) Then
                                    sendValue = Not IsNumberNear(lastProgressValue, prg, 5)
                                End If
                            End If

                            If sendValue Then
                                ' Stores what was sent so the next comparison is against the value
                                ' clients last saw.
                                _LastProgressValues(action.GetHashCode) = prg
                                HubContext?.Clients?.Group(Group).ProgressActionItemProgress(CallbackId, action.SequenceIndex, prg)
                            End If

                        Case Else
                            HubContext?.Clients?.Group(Group).ProgressActionItemEvent(CallbackId, action, e)
                    End Select
                Catch ex As Exception
                End Try

            End If
        End With
    End Sub

    ''' <summary>
    ''' Excluded from JSON and data-contract serialization, so it must be assigned after creation or
    ''' deserialization; while Nothing, status changes are skipped and the other handlers send
    ''' nothing.
    ''' </summary>
    <JsonIgnore>
    <IgnoreDataMember>
    Public Property HubContext As IHubContext(Of ICallbackSR)

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                _LastProgressValues.Clear()
            End If

            disposedValue = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in 'Dispose(disposing As Boolean)' method
        Dispose(disposing:=True)
        ' Callers that dispose need no finalizer run.
        GC.SuppressFinalize(Me)
    End Sub

#End Region ' "Public Methods"

End Class
