' Tracks the progress and status of each conversion by guid so that a poller can wait for a change
' instead of spinning. Add registers a ConversionProgress, SetItemStatus updates it, GetItemStatus
' returns it after waiting up to two seconds for a change, and Remove drops it. Each setter that
' really changes a value signals a per-item ManualResetEvent, and WaitForChange waits on it and
' then resets it. This lets a long-polling reader wake as soon as the converter reports.
Imports System.Runtime.Serialization
Imports System.Threading

<DataContract>
Public Class ConversionProgress

    <DataMember>
    Public Property Progress As Integer
        Get
            Return _progress
        End Get
        Set(ByVal value As Integer)
            ' Only a real change signals the event, so setting the same value again leaves a
            ' waiting reader blocked until its timeout.
            If value <> _progress Then
                _progress = value
                _changeEvent.Set()
            End If
        End Set
    End Property


    <DataMember>
    Public Property Status As ConversionStatusEnum
        Get
            Return _status
        End Get
        Set(ByVal value As ConversionStatusEnum)
            If value <> _status Then
                _status = value
                _changeEvent.Set()
            End If
        End Set
    End Property


    Private _progress As Integer
    ''' <summary>
    ''' New entries start as Queued with progress 0.
    ''' </summary>
    Private _status As ConversionStatusEnum = ConversionStatusEnum.Queued
    Private _changeEvent As New ManualResetEvent(initialState:=False)


    ''' <summary>
    ''' Returns on the next signal or at the timeout, whichever comes first, then resets so the
    ''' following call waits for a newer change; whether it timed out is not reported.
    ''' </summary>
    Friend Sub WaitForChange(ByVal timeout As TimeSpan)
        _changeEvent.WaitOne(timeout)
        _changeEvent.Reset()
    End Sub

End Class

Public Class ConversionManager
    ''' <summary>
    ''' Shared by all callers and keyed by conversion guid. Each access holds the lock on it.
    ''' </summary>
    Private Shared _Items As New Dictionary(Of Guid, ConversionProgress)

    Public Shared Sub Add(itemGuid As Guid)
        Dim e_Mode As DebugMode = BRDebug.EnterMethod(String.Format("Adding conversion {0}", itemGuid))

        SyncLock _Items
            ' Dictionary.Add throws if the guid is already registered.
            _Items.Add(itemGuid, New ConversionProgress)
        End SyncLock

        BRDebug.ExitMethod(e_Mode)
    End Sub

    Public Shared Sub Remove(itemGuid As String)
        Dim e_Mode As DebugMode = BRDebug.EnterMethod(String.Format("Removing conversion {0}", itemGuid))

        Dim g As Guid
        ' A string that is not a guid, or an unknown guid, is ignored without error.
        Dim IsGuid As Boolean = Guid.TryParse(itemGuid, g)

        SyncLock _Items
            If IsGuid AndAlso _Items.ContainsKey(g) Then _Items.Remove(g)
        End SyncLock

        BRDebug.ExitMethod(e_Mode)
    End Sub

    Public Shared Function GetItemStatus(itemGuid As String) As ConversionProgress

        Dim retVal As ConversionProgress = Nothing

        Dim g As Guid
        Dim IsGuid As Boolean = Guid.TryParse(itemGuid, g)

        SyncLock _Items
            ' An unparsable or unknown guid leaves Nothing, which is returned at once without
            ' waiting.
            If IsGuid Then _Items.TryGetValue(g, retVal)
        End SyncLock

        If retVal IsNot Nothing Then

            ' The wait runs outside the lock so SetItemStatus can reach the dictionary and signal
            ' meanwhile; if a change was already signalled since the last wait, this returns
            ' immediately.
            retVal.WaitForChange(TimeSpan.FromSeconds(2))

        End If

        Return retVal
    End Function

    Public Shared Sub SetItemStatus(itemGuid As String, progress As Integer, status As ConversionStatusEnum)

        Dim g As Guid
        Dim IsGuid As Boolean = Guid.TryParse(itemGuid, g)

        SyncLock _Items
            If IsGuid AndAlso _Items.ContainsKey(g) Then
                ' Progress is set before Status, and each change signals, so a reader may wake
                ' after the progress update alone.
                _Items(g).Progress = progress
                _Items(g).Status = status
            End If
        End SyncLock

    End Sub


End Class
