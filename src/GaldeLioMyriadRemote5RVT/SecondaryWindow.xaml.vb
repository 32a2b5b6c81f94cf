Imports GaldeLio.MyriadDatabaseCore5
Imports GaldeLio.Common5.Metrics
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports GaldeLio.MyriadRemote5.RVT.Layouts
Imports GongSolutions.Wpf.DragDrop
Imports Xceed.Wpf.Toolkit.Core.Utilities

Public Class SecondaryWindow
    Implements INotifyPropertyChanged
    Implements IMainWindowBasic
    Implements IDropTarget

#Region "INPC"
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub
#End Region

    ReadOnly Property ContainingPanel As Panel
        Get
            Return MainGrid
        End Get
    End Property

    ReadOnly Property LayoutManager As LayoutManager
        Get
            Return My.Application.LayoutManager
        End Get
    End Property

    Sub ProcessUserLogin(newUser As MyriadUser) Implements IMainWindowBasic.ProcessUserLogin
        ' The title is rebuilt on every login, so it reflects the current user.
        CurrentUser = newUser
        ''This is a DBFirstMDI Window, use the Database First Title Generator
        Title = DesktopAppShared.GetWindowTitle()

    End Sub

    Sub ProcessUserLoggingOut(ByVal loggingOutUser As MyriadUser) Implements IMainWindowBasic.ProcessUserLoggingOut

    End Sub

    Sub ProcessUserLoggedOut() Implements IMainWindowBasic.ProcessUserLoggedOut
        CurrentUser = Nothing
    End Sub

    Sub SetupWindow() Implements IMainWindowBasic.SetupWindow
        EnterMethod()
        ''This is a DBFirstMDI Window, use the Database First Title Generator
        Title = DesktopAppShared.GetWindowTitle()


        ExitMethod("Success")
    End Sub

    Property CurrentUser As MyriadUser
        Get
            Return _CurrentUser
        End Get
        Private Set(value As MyriadUser)
            ' Notifies only on a real change. Setting Nothing when the value is already Nothing
            ' still notifies.
            If _CurrentUser Is Nothing OrElse Not _CurrentUser.Equals(value) Then
                _CurrentUser = value
                NotifyPropertyChanged("CurrentUser")
            End If
        End Set
    End Property
    Private _CurrentUser As MyriadUser

    ReadOnly _WindowWatcher As WindowWatcher

    Private Sub SecondaryWindow_Loaded(sender As Object, e As RoutedEventArgs) Handles MyBase.Loaded
        ' Binds WPF formatting (dates, numbers) to the thread's current culture. Without this, WPF
        ' defaults to en-US.
        Language = XmlLanguage.GetLanguage(System.Threading.Thread.CurrentThread.CurrentCulture.Name)
    End Sub

    Public Sub New()

        ''Initialzes a new WindowWatcher. 
        ''Watchers automatically self register and unregister themselves with the WindowRegistry.
        _WindowWatcher = New WindowWatcher(Me)    ''WindowWatcher is an object which watches changes to a window, returning its details each time it changes.  
        InitializeComponent()
    End Sub

    Private Sub SecondaryWindow_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        EnterMethod()
        ExitMethod()
    End Sub

    Private Sub SecondaryWindow_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Every close request is cancelled, so this window cannot be closed by the user. It stays
        ' open for the life of the application.
        e.Cancel = True 'you do not get to Shutdown the application.

    End Sub

    Public Sub DragOver(dropInfo As IDropInfo) Implements IDropTarget.DragOver

        If dropInfo Is Nothing OrElse dropInfo.Data Is Nothing Then
            dropInfo.NotHandled = True        'setting NotHandled to True gives the default WPF D&D the chance to provide D&D anyways.
            Exit Sub
        End If

        If dropInfo.VisualTarget Is Nothing Then                                'the VisualTarget may be nothing.
            dropInfo.NotHandled = True        'setting NotHandled to True gives the default WPF D&D the chance to provide D&D anyways.
            Exit Sub
        End If

        ' Climbs from the element under the cursor to the nearest TabItem, so a drag over the tab
        ' header or any of its contents finds the tab.
        Dim FoundTab = VisualTreeHelperEx.FindAncestorByType(Of TabItem)(dropInfo.VisualTarget)
        If FoundTab Is Nothing Then
            dropInfo.NotHandled = True        'setting NotHandled to True gives the default WPF D&D the chance to provide D&D anyways.
            Exit Sub
        End If
        ''Hack, Auto Select it!.  This is hugely annoying to drop stuff on a tab and nothing happens because you have to click the tab and then drop it on the top
        FoundTab.IsSelected = True

    End Sub

    ''' <summary>
    ''' Nothing is dropped on this window itself. Empty data is passed back to default handling.
    ''' </summary>
    Public Sub Drop(dropInfo As IDropInfo) Implements IDropTarget.Drop
        If dropInfo Is Nothing OrElse dropInfo.Data Is Nothing Then   'someone dropped something on the Tab that has nothing toplevel
            dropInfo.NotHandled = True        'setting NotHandled to True gives the default WPF D&D the chance to provide D&D anyways.
        End If

    End Sub

End Class
