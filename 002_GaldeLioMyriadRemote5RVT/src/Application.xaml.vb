Imports System.Windows
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.IMyriadViewTile
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadPlayoutCore5
Imports GaldeLio.MyriadPlayoutCore5.Ui

Partial Public Class Application
    Inherits System.Windows.Application

#Region "Methods"

#Region "Views, Panels and Tiles"

    Friend Async Sub StationDisplayLogViewEventHandler(sender As FrameworkElement, e As IViewTileLogEditable.DisplayLogViewEventArgs)
        If e Is Nothing Then Exit Sub
        ' A negative station id means no station was given, so the first active station is written
        ' back into the arguments and used both for the search and for a new window.
        If e.StationId < 0 Then e.StationId = Me.GetFirstActiveStationId
        For Each oWindow In My.Application.Windows
            If TypeOf (oWindow) Is LogWindow Then
                Dim iLoggingWindow As LogWindow = DirectCast(oWindow, LogWindow)
                'Check if this is the correct log and station.
                If iLoggingWindow.LogView.StationId <> e.StationId Then
                    iLoggingWindow = Nothing
                    Continue For
                Else
                    ' Failures while showing, restoring or focusing are ignored so the requested
                    ' jump still runs.
                    Try
                        If Not iLoggingWindow.IsVisible Then
                            iLoggingWindow.Show()
                        End If
                        If iLoggingWindow.WindowState = WindowState.Minimized Then
                            iLoggingWindow.WindowState = WindowState.Normal
                        End If
                        iLoggingWindow.Focus()
                    Catch ex As Exception
                    End Try
                    ' Requests are checked in order: date/time, then item, then item sequence. If
                    ' none is set, an existing window keeps its current position.
                    If e.SpecificDateTimeUtc > Date.MinValue Then
                        Await iLoggingWindow.LogView.JumpToAsync(e.SpecificDateTimeUtc)
                    ElseIf e.Item IsNot Nothing Then
                        Await iLoggingWindow.LogView.JumpToAsync(e.Item.ItemSequence, 1)
                    ElseIf e.SpecificItemSequence.SequenceBase > 0 Then
                        Await iLoggingWindow.LogView.JumpToAsync(e.SpecificItemSequence, 0)
                    End If
                    ' Only the first open window for the station is used; no new window is
                    ' created.
                    Exit Sub
                End If
            End If
        Next

        'No open log window - Need to create it. Note that it's just one log window - not a full-blown layout.
        Dim iMainWindow = My.Application.MainWindow
        Dim iLogWindow As New LogWindow With {.Owner = iMainWindow}
        With iLogWindow
            .LogView.RemoteMode = True
            ' Off, because the jump is done explicitly after Show below, with "now" only as the
            ' fallback.
            .LogView.AutoJumpToNowOnStartup = False
            .LogView.TilePreferences = _LogWindowPreferences
            My.Application.SetupViewTile(.LogView, e.Database, e.StationId)

            My.Application.SetupViewTile(.MediaPlayersView, e.Database, e.StationId)
            ' A width of zero means no saved position, so the window is centred over the sender
            ' instead.
            If Me.LogWindowLastPosition.Width > 0 Then
                iLogWindow.Left = Me.LogWindowLastPosition.Left
                iLogWindow.Top = Me.LogWindowLastPosition.Top
                iLogWindow.Width = Me.LogWindowLastPosition.Width
                iLogWindow.Height = Me.LogWindowLastPosition.Height
                HelperWpf.EnsureWindowIsOnScreen(iLogWindow)
            Else
                HelperWpf.CenterOverElement(iLogWindow, sender)
            End If

            iLogWindow.Show()
            If e.SpecificDateTimeUtc > Date.MinValue Then
                Await iLogWindow.LogView.JumpToAsync(e.SpecificDateTimeUtc)
            ElseIf e.Item IsNot Nothing Then
                Await iLogWindow.LogView.JumpToAsync(e.Item.ItemSequence, 0)
            ElseIf e.SpecificItemSequence.SequenceBase > 0 Then
                Await iLogWindow.LogView.JumpToAsync(e.SpecificItemSequence, 0)
            Else
                Await iLogWindow.LogView.JumpToNowAsync
            End If
        End With
    End Sub

#End Region 'Views, Panels and Tiles

#Region "Media Engine"
    Public Async Function TerminateMediaEngineAsync() As Task
        Dim sDebugActionString = "TerminateMediaEngineAsync"
        DebugMode.EnterMethod(sDebugActionString)
        If Me.MediaEngine Is Nothing Then
            DebugMode.ExitMethod(sDebugActionString, "no mediaengine to unload")
            Exit Function
        End If
        Await MediaEngine.TerminatePlayersAsync
        ' Cleared only after the players end, so a repeat call exits early. If termination throws,
        ' the engine stays set.
        Me.MediaEngine = Nothing
        DebugMode.ExitMethod(sDebugActionString)
    End Function
#End Region 'Media Engine

#End Region 'Methods

End Class
