' Stand-ins for the maker's log window, view tiles and media engine, which are not to be had: a
' plain log list and an engine with no players, enough for the program's code to run.
Imports System.Windows
Imports System.Windows.Controls
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.IMyriadViewTile

Namespace GaldeLio.MyriadMediaEngineCore5
    Public Class MediaEngine
        Public Function TerminatePlayersAsync() As Task
            Return Task.CompletedTask
        End Function
    End Class
End Namespace

Namespace GaldeLio.MyriadPlayoutCore5.Ui

    Public Class TilePreferences
    End Class

    ''' <summary>
    ''' Lists a station's log items from the log that the database shares for it; the selected
    ''' item's smart information, from its station's engine, is shown as the list's tooltip.
    ''' </summary>
    Public Class LogView
        Inherits ListBox
        Implements IViewTileLogEditable

        Public Property Database As MyriadDatabaseBase Implements IViewTile.Database
        Public Property StationId As Integer Implements IViewTile.StationId
        Public Property RemoteMode As Boolean
        Public Property AutoJumpToNowOnStartup As Boolean = True
        Public Property TilePreferences As TilePreferences
        Public Property SmartInfoEngines As SmartInfo.SmartInfoEngines

        Private Async Sub LogView_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles Me.SelectionChanged
            Dim item = TryCast(SelectedItem, LogItem)
            If item Is Nothing OrElse SmartInfoEngines Is Nothing Then Exit Sub
            ToolTip = Await SmartInfoEngines.GetEngine(StationId, True).DisplayLogItemAsync(item, True, System.Threading.CancellationToken.None, True)
        End Sub

        Public Event DisplayLogViewRequest(sender As FrameworkElement, e As IViewTileLogEditable.DisplayLogViewEventArgs) Implements IViewTileLogEditable.DisplayLogViewRequest

        Public Function JumpToNowAsync() As Task
            Return JumpToAsync(Date.UtcNow)
        End Function

        Public Function JumpToAsync(dateTimeUtc As Date) As Task
            Dim log = Database?.GetSharedPlayoutLog(StationId, True)
            If log Is Nothing Then Return Task.CompletedTask
            Return JumpToAsync(log.ReadFirstItemSequenceAfterTime(dateTimeUtc), 0)
        End Function

        Public Function JumpToAsync(sequence As LogItemSequence, offset As Integer) As Task
            Dim log = Database?.GetSharedPlayoutLog(StationId, True)
            If log IsNot Nothing Then
                ItemsSource = log.ReadItems(log.ReadItemSequenceByOffset(sequence, offset, True), 50, LogItem.AdditionalInfoEnum.None, "", True)
            End If
            Return Task.CompletedTask
        End Function
    End Class

    Public Class MediaPlayersView
        Inherits ContentControl
        Implements IViewTile

        Public Property Database As MyriadDatabaseBase Implements IViewTile.Database
        Public Property StationId As Integer Implements IViewTile.StationId
    End Class

    Public Class LogWindow
        Inherits Window

        Public ReadOnly Property LogView As New LogView
        Public ReadOnly Property MediaPlayersView As New MediaPlayersView

        Public Sub New()
            Title = "Log"
            Width = 600
            Height = 500
            Dim panel As New DockPanel
            DockPanel.SetDock(MediaPlayersView, Dock.Top)
            panel.Children.Add(MediaPlayersView)
            panel.Children.Add(LogView)
            Content = panel
        End Sub
    End Class

End Namespace
