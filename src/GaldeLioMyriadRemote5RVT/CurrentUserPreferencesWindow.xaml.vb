' A modal dialog that lets the current user edit their preferences. The constructor copies the
' user's media item, smooth edit, player, recorder and layout settings into five local preference
' groups that the window's bindings edit. OK copies them back into the user's preference sections
' and saves, while Cancel leaves those sections untouched. Each copy step is skipped for a section
' the user object does not have, in both directions. The window watcher is told which button
' closed the dialog.
Imports System.ComponentModel
Imports System.Windows

Imports GaldeLio.Common5
Imports GaldeLio.Common5.Metrics
Imports GaldeLio.MyriadCore5
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.Ui

''' <summary>Interaction logic for CurrentUserPreferencesWindow.xaml</summary>
Partial Public Class CurrentUserPreferencesWindow : Inherits Window : Implements INotifyPropertyChanged
    Public Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Protected Friend Sub NotifyPropertyChanged(propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub


    ''' <summary>
    ''' Created with the window itself and told in each button handler whether the user confirmed or
    ''' cancelled.
    ''' </summary>
    Private _WindowWatcher As New WindowWatcher(Me)

    ''' <summary>
    ''' Held from the constructor until OK so the edited values can be written back into the same
    ''' user object; when it is Nothing, nothing is loaded or saved.
    ''' </summary>
    Private _CurrentUser As MyriadUser

    ''' <summary>
    ''' Each group is created once with the window and only its members change, so bindings made at
    ''' load stay attached; the read-only properties keep callers from swapping a group out.
    ''' </summary>
    Private _MediaItemPreferences As New MediaItemPreferences
    Public ReadOnly Property MediaItemPreferences As MediaItemPreferences
        Get
            Return _MediaItemPreferences
        End Get
    End Property

    Private _SmoothEditPreferences As New SmoothEditPreferences
    Public ReadOnly Property SmoothEditPreferences As SmoothEditPreferences
        Get
            Return _SmoothEditPreferences
        End Get
    End Property

    Private _PlayerPreferences As New PlayerPreferences
    Public ReadOnly Property PlayerPreferences As PlayerPreferences
        Get
            Return _PlayerPreferences
        End Get
    End Property

    Private _RecorderPreferences As New RecorderPreferences
    Public ReadOnly Property RecorderPreferences As RecorderPreferences
        Get
            Return _RecorderPreferences
        End Get
    End Property

    Private _LayoutPreferences As New LayoutPreferences
    Public ReadOnly Property LayoutPreferences As LayoutPreferences
        Get
            Return _LayoutPreferences
        End Get
    End Property

    ''' <summary>This is ONLY here to avoid the inherited Visual Studio singleton-style Window.Show()</summary>
    Private Sub New()
        Me.InitializeComponent()

    End Sub


    ''' <summary>
    ''' Copies each preference section that exists into the matching local group; a missing section
    ''' leaves that group at its defaults, and OK then skips writing it back.
    ''' </summary>
    Public Sub New(database As MyriadDatabaseBase, currentUser As MyriadUser)

        Me.InitializeComponent()
        ' The window is its own data context: the preference displays bind to its groups.
        Me.DataContext = Me

        _CurrentUser = currentUser

        If _CurrentUser?.Preferences IsNot Nothing Then
            With _CurrentUser.Preferences
                If .MediaItems IsNot Nothing Then
                    With .MediaItems
                        ' A home item id of 0 is treated as unset and replaced with the start of
                        ' the user's personal media range. This writes to the user's own
                        ' preferences straight away, so the default stays in memory even if the
                        ' dialog is cancelled, and this dialog saves it only on OK.
                        If .HomeItemMediaId = 0 Then
                            .HomeItemMediaId = _CurrentUser.MyriadPermissions.MediaItems.PersonalMediaRangeStartId

                        End If

                        ' For example, with an unset id and a personal range starting at 5000,
                        ' both the user's value and the group's value become 5000.
                        MediaItemPreferences.HomeItemMediaId = .HomeItemMediaId

                    End With

                End If

                If .SmoothEdit IsNot Nothing Then
                    With .SmoothEdit
                        SmoothEditPreferences.OpenFullEditOnLoad = .OpenFullEditOnLoad
                        SmoothEditPreferences.SetFocusToMediaContentOnLoad = .SetFocusToMediaContentOnLoad

                    End With

                End If

                If .Players IsNot Nothing Then
                    With .Players
                        PlayerPreferences.AlwaysShowTransportControls = .AlwaysShowTransportControls
                        PlayerPreferences.PreventRunningMediaBeingClosed = .PreventRunningMediaBeingClosed
                        PlayerPreferences.ShowCurrentVolume = .ShowCurrentVolume
                        PlayerPreferences.ShowLargeCurrentVolume = .ShowLargeCurrentVolume
                        PlayerPreferences.ShowCurrentVolumeMiniPlayers = .ShowCurrentVolumeMiniPlayers
                        PlayerPreferences.ShowLargeCurrentVolumeMiniPlayers = .ShowLargeCurrentVolumeMiniPlayers
                        PlayerPreferences.ShowPictures = .ShowPictures
                        PlayerPreferences.ShowVuBars = .ShowVuBars
                        PlayerPreferences.ShowWaveForm = .ShowWaveForm

                    End With

                End If

                If .Recorders IsNot Nothing Then
                    ' recorders - may change to individual has at the row level
                    With .Recorders
                        RecorderPreferences.UseLevelTrigger = .UseLevelTrigger
                        RecorderPreferences.LevelTriggerPercent = .LevelTriggerPercent

                        RecorderPreferences.ShowVuBars = .ShowVuBars
                        RecorderPreferences.DetailedView = .DetailedView
                        RecorderPreferences.ShowWaveForm = .ShowWaveForm

                    End With

                End If

                If .Layout IsNot Nothing Then
                    With .Layout
                        LayoutPreferences.ShowLargeFonts = .ShowLargeFonts
                        LayoutPreferences.UseFlatterAppearance = .UseFlatterAppearance

                    End With

                End If

            End With

        End If

    End Sub

    ''' <summary>This is ONLY here to avoid the inherited Visual Studio singleton-style Window.Show()</summary>
    Private Overloads Sub Show()
        MyBase.Show()

    End Sub

    ''' <summary>
    ''' Writes each local group back into the matching user section, using the same fields the
    ''' constructor read, so a field added on one side must be added on the other. Sections that are
    ''' Nothing are skipped silently.
    ''' </summary>
    Private Sub OkButton_Click(sender As Object, e As RoutedEventArgs) Handles OkButton.Click
        If _CurrentUser?.Preferences?.MediaItems IsNot Nothing Then _
            _CurrentUser.Preferences.MediaItems.HomeItemMediaId = MediaItemPreferences.HomeItemMediaId

        If _CurrentUser?.Preferences?.SmoothEdit IsNot Nothing Then
            With _CurrentUser.Preferences.SmoothEdit
                .OpenFullEditOnLoad = SmoothEditPreferences.OpenFullEditOnLoad
                .SetFocusToMediaContentOnLoad = SmoothEditPreferences.SetFocusToMediaContentOnLoad

            End With

        End If

        If _CurrentUser?.Preferences?.Players IsNot Nothing Then
            With _CurrentUser.Preferences.Players
                .AlwaysShowTransportControls = PlayerPreferences.AlwaysShowTransportControls
                .PreventRunningMediaBeingClosed = PlayerPreferences.PreventRunningMediaBeingClosed
                .ShowCurrentVolume = PlayerPreferences.ShowCurrentVolume
                .ShowLargeCurrentVolume = PlayerPreferences.ShowLargeCurrentVolume
                .ShowCurrentVolumeMiniPlayers = PlayerPreferences.ShowCurrentVolumeMiniPlayers
                .ShowLargeCurrentVolumeMiniPlayers = PlayerPreferences.ShowLargeCurrentVolumeMiniPlayers
                .ShowPictures = PlayerPreferences.ShowPictures
                .ShowVuBars = PlayerPreferences.ShowVuBars
                .ShowWaveForm = PlayerPreferences.ShowWaveForm

            End With

        End If

        If _CurrentUser?.Preferences?.Recorders IsNot Nothing Then
            With _CurrentUser.Preferences.Recorders
                .UseLevelTrigger = RecorderPreferences.UseLevelTrigger
                .LevelTriggerPercent = RecorderPreferences.LevelTriggerPercent

                .ShowVuBars = RecorderPreferences.ShowVuBars
                .DetailedView = RecorderPreferences.DetailedView
                .ShowWaveForm = RecorderPreferences.ShowWaveForm

            End With

        End If

        If _CurrentUser?.Preferences?.Layout IsNot Nothing Then
            With _CurrentUser.Preferences.Layout
                .ShowLargeFonts = LayoutPreferences.ShowLargeFonts
                .UseFlatterAppearance = LayoutPreferences.UseFlatterAppearance

            End With

        End If

        ' Saves once, after every section has been updated, so all the edits go out together; a
        ' user without preferences saves nothing.
        _CurrentUser?.Preferences?.SavePreferences(False)

        _WindowWatcher.UserClickedOk()

        ' Setting DialogResult closes the window and makes ShowDialog return True; WPF allows this
        ' only when the window was opened with ShowDialog.
        Me.DialogResult = True

    End Sub

    Private Sub CancelButton_Click(sender As Object, e As RoutedEventArgs) Handles CancelButton.Click
        ' need this event handler otherwise hitting cancel triggers general window close (if there is one) or the old windows.show

        _WindowWatcher.UserClickedCancel()
        ' Returning False leaves the user's preferences as they were, apart from any home item
        ' default filled in by the constructor.
        Me.DialogResult = False

    End Sub


#Region "Handles window.Loaded"
    Private Sub CurrentUserPreferencesWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' WPF bindings format numbers and dates as en-US unless Language is set, so this makes the
        ' dialog follow the thread's current culture.
        Me.Language = System.Windows.Markup.XmlLanguage.GetLanguage(System.Threading.Thread.CurrentThread.CurrentCulture.Name)
    End Sub

#End Region


End Class
