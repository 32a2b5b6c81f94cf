' Handles the application-level login flow, a registry location for auto-update settings, a
' feature and licence flags object, and export of the macro command list. PromptForLoginAsync
' first tries a forced username, then falls back to the directory's interactive login, optional
' one-time PIN setup, and loading the user's preferences. It then publishes the user to
' My.Application.CurrentUser and every main window. IsLoginProcessActive is set at the start of
' the login and cleared before each Return.
Imports NetSparkle
Imports System.ComponentModel
Imports System.IO
Imports System.ServiceModel
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports GaldeLio.Common5
Imports GaldeLio.Common5.Log5.DebugLogging
Imports GaldeLio.Common5.Logging
Imports GaldeLio.Directory5
Imports GaldeLio.Hardware5
Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.MyriadMediaEngineCore5.HardwareService
Imports GaldeLio.MyriadPlayoutCore5
Imports GaldeLio.MyriadPlayoutCore5.Commands
Imports GaldeLio.Multimedia5
Imports GaldeLio.MyriadRemote5.Core

Partial Public Class Application
    Inherits System.Windows.Application
    Implements IAppCallback, INotifyPropertyChanged

    ''' <summary>
    ''' Points the auto-update library's registry-backed configuration at an AutoUpdate subkey under
    ''' the shared per-user key rather than the default path.
    ''' </summary>
    Private Class SparkleBRRegistryConfiguration : Inherits RegistryConfiguration
        Public Sub New(ByVal referenceAssembly As String)
            MyBase.New(referenceAssembly)
        End Sub

        ''' <summary>
        ''' For example, a shared key of X gives X\AutoUpdate.
        ''' </summary>
        Public Overrides Function BuildRegistryPath() As String
            Return RemoteVTSettings.SharedHkcuRegistryKey & "\AutoUpdate"
        End Function
    End Class

    ''' <summary>
    ''' Writes the command list to a text file and an HTML file in the local file directory,
    ''' overwriting earlier copies, then opens the HTML file.
    ''' </summary>
    Public Sub DisplayAvailableMacroCommands()
        Dim txtFileName = System.IO.Path.Combine(My.Application.SharedSettings.MyriadLocalFileDirectory, "Myriadv5Commands.txt")
        Dim htmlFileName = System.IO.Path.Combine(My.Application.SharedSettings.MyriadLocalFileDirectory, "Myriadv5Commands.html")

        Try
            IO.File.WriteAllText(txtFileName, ProcessorBase.GetAvailableCommandsText)
            IO.File.WriteAllText(htmlFileName, ProcessorBase.GetAvailableCommandsHtml)

            ' If opening the HTML file fails, the error is ignored, so the written files still
            ' count as success and no error is reported.
            Try
                Process.Start(htmlFileName)
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Only failures to write either file reach this report.
            ReportError("displaying the list of available commands", ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only LogEnabled raises PropertyChanged; every other property is an auto-property, so
    ''' bindings to them won't see later changes.
    ''' </summary>
    Public Class AllowedFeaturesClass : Implements INotifyPropertyChanged
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Protected Friend Sub NotifyPropertyChanged(propName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
        End Sub

        Public Enum LicenseTypeEnum
            Unknown
            Unlicensed
            Lite
            Admin
            Full
        End Enum

        ''' <summary>
        ''' The defaults are an Unknown licence, every feature enabled and two each of Qae and
        ''' splits, until something assigns other values.
        ''' </summary>
        Public Property LicenseType As LicenseTypeEnum = LicenseTypeEnum.Unknown
        Public Property LicenseFreeMode As Boolean = False

        Public Property Security As Boolean = True
        Public Property Database As Boolean = True
        Private _LogEnabled As Boolean = True
        Public Property LogEnabled As Boolean
            Get
                Return _LogEnabled
            End Get
            Set(value As Boolean)
                ' Assigning the value it already holds raises no notification.
                If _LogEnabled.Equals(value) = False Then
                    _LogEnabled = value
                    NotifyPropertyChanged("LogEnabled")
                End If
            End Set
        End Property

        Public Property OnAirControl As Boolean = True
        Public Property LogPlayout As Boolean = True
        Public Property SegueEditor As Boolean = True
        Public Property ServiceHost As Boolean = True
        Public Property LocalMediaCache As Boolean = True
        Public Property SmartInfo As Boolean = True
        Public Property MaximumNumberQae As Integer = 2
        Public Property MaximumNumberSplits As Integer = 2
    End Class

    Friend Async Function PromptForLoginAsync(ByVal reason As LoginReasonEnum, forceLoginUsername As String, silentMode As Boolean) As Task(Of Boolean)
        EnterMethod2(DebugMode.Normal, "")

        ' Other code can read this flag while the login runs.
        My.Application.IsLoginProcessActive = True

        'Shared users don't login to Azure Authentication yet, but need the login metric
        My.Application.AppMetrics.TrackEvent("PromptForLogin", Metrics.GetPropertiesFromPairsArray("reason", reason.ToString), Nothing)
        ' The same event, tagged with the login reason, is sent both to the app metrics tracker
        ' and to App Center.
        Metrics.AppCenterTrackEvent("PromptForLogin", Metrics.GetPropertiesFromPairsArray("reason", reason.ToString))

        Dim ddb = My.Application.DirectoryDatabase
        Dim Success = False

        ' A non-empty forced name is tried first. If the contact isn't found, or reading or
        ' logging it in fails, Success stays False and the normal login below runs.
        If forceLoginUsername > "" Then
            Try
                Dim userContact = Await ddb.ReadContactAsync(forceLoginUsername, My.Application.CmdLineSilent)
                If userContact IsNot Nothing Then
                    Success = ddb.LoginContact(userContact, My.Application.CmdLineSilent)
                End If
            Catch ex As Exception
                If silentMode = False Then
                    MessageBox.Show($"Login failed:{Environment.NewLine}{Environment.NewLine}{ex.Message}",
                                    GetApplicationTitle,
                                    MessageBoxButton.OK, MessageBoxImage.Warning)
                End If
            End Try
        End If

        If Success = False Then
            Try
                Dim windowsUsername = True
                Dim loginName = ""

                Try
                    ' When no login-enabled contacts exist and the directory allows automatic
                    ' adding, a contact is created for the Windows login first. Any failure here
                    ' is ignored so the login prompt still appears.
                    Dim NumberUsers = Await ddb.ReadNumberLoginEnabledContactsAsync(True, True)
                    If (NumberUsers <= 0) AndAlso ddb.DirectorySettings.AutomaticallyAddUsers Then
                        Await ddb.CreateContactForWindowsLoginAsync(False, CmdLineSilent)
                    End If
                Catch ex As Exception
                End Try

                ' A False result abandons the login and returns False without loading preferences.
                If (Await ddb.LoginAsync(My.Application?.MainWindow, windowsUsername, loginName, silentMode)) = False Then
                    My.Application.IsLoginProcessActive = False
                    Return False
                End If

                ' The one-time PIN check runs only when not silent and MFA is enabled, including
                ' for local auth. It is skipped for users with MFA disabled, for system accounts,
                ' and when windowsUsername is True and the login name matches the OS user name.
                If silentMode = False AndAlso ddb.DirectorySettings.IsMFAEnabled = True AndAlso ddb.DirectorySettings.IsMFAEnabledLocalAuth = True AndAlso
                    Not ddb.CurrentUser.LoginDisableMFA AndAlso Not ddb.CurrentUser.IsSystemAccount AndAlso
                    Not (windowsUsername = True AndAlso Environment.UserName.Equals(ddb.CurrentUser.LoginName, StringComparison.InvariantCultureIgnoreCase)) Then
                    Try
                        Dim otpKey = Await ddb.ReadUserOTPKey(ddb.CurrentUser.Reference)
                        ' Setup is offered only when the user has no key stored. Answering No
                        ' still completes the login.
                        If String.IsNullOrWhiteSpace(otpKey) = True Then
                            Dim result = MessageBox.Show("Your System Administrator has configured extra security, so you will need to setup a new One-Time PIN. In future, you will then need to enter a code from your mobile phone each time you Login to Myriad." & vbNewLine & vbNewLine & "Important: You will need your mobile phone to complete this setup process." & vbNewLine & vbNewLine & "Are you happy to continue?" & vbNewLine & vbNewLine & "Note: If you are not ready to do this now, you can click 'No', and you will be prompted again when you next login, or you can use the option on the View Menu.", GetApplicationTitle, MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.Yes)
                            If result = MessageBoxResult.Yes Then
                                Await ddb.ShowManageContactOTPAsync(My.Application.MainWindow, ddb.CurrentUser.Reference)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                ' An exception anywhere in the login block, outside the two inner catches, fails
                ' the whole login.
                My.Application.IsLoginProcessActive = False
                ExitMethod2(DebugMode.Normal, "Failed")
                Return False
            End Try
        End If

        ' The directory's current user is replaced by a clone. That clone is the object that gets
        ' preferences and permissions, and it is later handed to My.Application and the windows.
        Dim newUser = New MyriadUser
        ddb.CurrentUser.CloneInto(newUser)
        ddb.CurrentUser = newUser

        With newUser
            My.Settings.LastLoginName = .LoginName

            Try
                ' A failure to save the last login name is ignored and doesn't stop the login.
                My.Settings.Save()
            Catch ex As Exception
            End Try


            ' Without preferences the login fails, even though the directory has already logged
            ' the user in.
            Dim lUserPreferences = Preferences.LoadUserPreferences(.LoginName, My.Application.SharedSettings.FileLocations.Users, My.Application.CmdLineSilent)
            If lUserPreferences Is Nothing Then
                My.Application.IsLoginProcessActive = False
                ExitMethod2(DebugMode.Normal, "failed to Preferences.LoadUserPreferences")
                Return False
            End If
            .Preferences = lUserPreferences
            .Preferences.SendPreferenceMetrics()

            .FillMyriadPermissions()

            'Added in 2.15.11, as code to fix default Home Location for media libraries didn't work (and left some broken media libraries, depending on the version)
            If .Preferences.MediaItems.HomeItemMediaId = 0 Then
                If .MyriadPermissions?.MediaItems IsNot Nothing Then
                    If .MyriadPermissions.MediaItems.PersonalMediaRangeStartId > 0 Then
                        .Preferences.MediaItems.HomeItemMediaId = .MyriadPermissions.MediaItems.PersonalMediaRangeStartId
                    End If
                End If
            End If

            ' The OS warning is shown only to users who can edit application settings, haven't
            ' hidden it, and run a Windows version whose major number is below 10. Answering No
            ' hides it in later sessions.
            If .MyriadPermissions.General.CanEditApplicationSettings AndAlso .Preferences.General.HideOSWarningMessage = False AndAlso Environment.OSVersion.Version.Major < 10 Then
                If MessageBox.Show("Warning: You are currently using an older unsupported version of Microsoft Windows. You should now upgrade to Windows 10 or higher." & vbNewLine & vbNewLine &
                                   "This release of Myriad is compatible with this version of Windows but some features are not supported. Future releases may not be compatible with this version of Windows at all." &
                                   vbNewLine & vbNewLine &
                                   "You can see the latest information about supported and unsupported features on the Contoso Help website at http://help.contoso.example" & vbNewLine & vbNewLine &
                                   "Do you want to see this message again next time you start Myriad?",
                                   GetApplicationTitle, MessageBoxButton.YesNo, MessageBoxImage.Warning) = MessageBoxResult.No Then .Preferences.General.HideOSWarningMessage = True
            End If
        End With

        My.Application.CurrentUser = newUser

        ' Every main window receives the same user object assigned just above.
        My.Application.AllMainWindows.ForEach(Sub(w As IMainWindowBasic)
                                                  w.ProcessUserLogin(My.Application.CurrentUser)
                                              End Sub)

        ' Message boxes are re-enabled only when the application wasn't started silent from the
        ' command line.
        If My.Application.CmdLineSilent = False Then
            My.Application.SuppressApplicationMessageBoxes = False
        End If

        ' The increment is atomic, so concurrent logins can't lose a count.
        Interlocked.Increment(Me.LoginCount)

        My.Application.IsLoginProcessActive = False

        ExitMethod2(DebugMode.Normal, "Completed")
        Return True
    End Function

End Class
