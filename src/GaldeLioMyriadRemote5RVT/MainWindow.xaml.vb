Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadDatabaseCore5.IMyriadViewTile

''' <summary>
''' The program's main window: its menu opens the station's log, the settings, the user's
''' preferences, the macro command list and further windows.
''' </summary>
Partial Public Class MainWindow
    Implements IMainWindowBasic

    ''' <summary>
    ''' Builds the title from the shared window title and the login name. If newUser is Nothing, the
    ''' ?. gives Nothing, so the title ends in " - " with no name after it.
    ''' </summary>
    Public Sub ProcessUserLogin(newUser As MyriadUser) Implements IMainWindowBasic.ProcessUserLogin
        Title = $"{DesktopAppShared.GetWindowTitle()} - {newUser?.LoginName}"
    End Sub

    ''' <summary>
    ''' Left empty, so this window changes nothing while a user is logging out. The user name leaves
    ''' the title only when ProcessUserLoggedOut runs.
    ''' </summary>
    Public Sub ProcessUserLoggingOut(loggingOutUser As MyriadUser) Implements IMainWindowBasic.ProcessUserLoggingOut
    End Sub

    Public Sub ProcessUserLoggedOut() Implements IMainWindowBasic.ProcessUserLoggedOut
        ' Restores the bare shared title, the same text SetupWindow sets, which drops the user
        ' name that ProcessUserLogin added.
        Title = DesktopAppShared.GetWindowTitle()
    End Sub

    Public Sub SetupWindow() Implements IMainWindowBasic.SetupWindow
        Title = DesktopAppShared.GetWindowTitle()
    End Sub

    Private Sub LogMenuItem_Click(sender As Object, e As RoutedEventArgs) Handles LogMenuItem.Click
        ' The application's handler is called directly, not raised as an event. The args carry
        ' only My.Application.Database.
        My.Application.StationDisplayLogViewEventHandler(Me, New IViewTileLogEditable.DisplayLogViewEventArgs With {.Database = My.Application.Database})
    End Sub

    Private Sub SettingsMenuItem_Click(sender As Object, e As RoutedEventArgs) Handles SettingsMenuItem.Click
        ' Once confirmed, the cache follows the folder that the settings now give.
        If New RemoteVtSettingsWindow(My.Application.RvtSettings) With {.Owner = Me}.ShowDialog() = True Then MyriadRvtMediaCache.CachePath = My.Application.Database.GetCachePath()
    End Sub

    Private Sub PreferencesMenuItem_Click(sender As Object, e As RoutedEventArgs) Handles PreferencesMenuItem.Click
        ' Call is needed because a VB statement cannot start with New. The dialog's result is
        ' ignored.
        Call New CurrentUserPreferencesWindow(My.Application.Database, My.Application.CurrentUser) With {.Owner = Me}.ShowDialog()
    End Sub

    Private Sub MacroCommandsMenuItem_Click(sender As Object, e As RoutedEventArgs) Handles MacroCommandsMenuItem.Click
        My.Application.DisplayAvailableMacroCommands()
    End Sub

    Private Sub SecondaryWindowMenuItem_Click(sender As Object, e As RoutedEventArgs) Handles SecondaryWindowMenuItem.Click
        Dim window As New SecondaryWindow
        ' Added to the shared AllMainWindows list before setup, so the window is in that list from
        ' the start.
        My.Application.AllMainWindows.Add(window)
        window.SetupWindow()
        ' The current user is applied before Show, so the first title shown already holds the
        ' login name. With no user, the title stays the bare one from SetupWindow.
        If My.Application.CurrentUser IsNot Nothing Then window.ProcessUserLogin(My.Application.CurrentUser)
        window.Show()
    End Sub

    Private Sub ExitMenuItem_Click(sender As Object, e As RoutedEventArgs) Handles ExitMenuItem.Click
        ' Shutdown ends the whole WPF application, not only this window, so every open window
        ' closes with it.
        My.Application.Shutdown()
    End Sub

End Class
