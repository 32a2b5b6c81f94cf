Imports System.ComponentModel
Imports System.Windows
Imports GaldeLio.Common5
Imports GaldeLio.Multimedia5
Imports Prism.Commands

Partial Public Class RemoteVtSettingsWindow
    Implements INotifyPropertyChanged

    Event PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propName))
    End Sub

    ''' <summary>
    ''' InitializeComponent builds the designer-defined controls before the settings object is
    ''' assigned. The object is kept by reference exactly as passed.
    ''' </summary>
    Sub New(settings As RemoteVTSettings)
        ' This call is required by the designer.
        InitializeComponent()
        Me.Settings = settings

    End Sub

    ''' <summary>
    ''' The dialog closes as accepted only when the cache folder is non-empty, CreateDirectory
    ''' succeeds and SaveProfile returns True. Any failure exits early and leaves the window open.
    ''' When Settings is Nothing, all checks are skipped and the dialog still closes as accepted.
    ''' </summary>
    Private Sub OkButton_Click(sender As Object, e As RoutedEventArgs) Handles OkButton.Click
        If (Settings IsNot Nothing) Then
            With Settings
                If String.IsNullOrEmpty(.Cache.BasePath) Then
                    MessageBox.Show($"You must enter a valid folder for the Local Media Cache!", GetApplicationTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
                    Exit Sub
                Else
                    If Not CreateDirectory(.Cache.BasePath, False) Then Exit Sub
                End If
                If Not .SaveProfile Then Exit Sub
            End With
        End If
        DialogResult = True
    End Sub

    Private _Settings As RemoteVTSettings
    Public Property Settings As RemoteVTSettings
        Get
            Return _Settings
        End Get
        Set(value As RemoteVTSettings)
            If (_Settings Is Nothing) OrElse (Not _Settings.Equals(value)) Then
                _Settings = value
                NotifyPropertyChanged("Settings")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The command receives the bound AudioFormat as its parameter.
    ''' </summary>
    Public Property EditAudioFormatCommand As New DelegateCommand(Of AudioFormat)(AddressOf EditAudioFormat)

    Private Sub EditAudioFormat(audioformat As AudioFormat)
        ' The null-conditional call makes a Nothing parameter a no-op. Otherwise the chooser opens
        ' with this window as owner, offering all format types and sections.
        audioformat?.ShowFormatChooser(Me, AudioFormat.FormatTypeEnum.All, AudioFormat.FormatChooserSectionEnum.All)
    End Sub

    Private _SelectCacheLocationCommand As New DelegateCommand(AddressOf SelectCacheLocation)
    Public ReadOnly Property SelectCacheLocationCommand As DelegateCommand
        Get
            Return _SelectCacheLocationCommand
        End Get
    End Property
    Private Sub SelectCacheLocation()
        ' The folder browser opens with Parent as its owner and the current cache path as its
        ' starting folder.
        Dim result As String = BrowseForFolder.ShowDialog(Parent, "Select Data Location", Settings.Cache.BasePath)
        ' The string comparison is True only for a non-empty result. A cancelled browse that
        ' yields Nothing or an empty string leaves the existing path unchanged.
        If (result > "") Then
            Settings.Cache.BasePath = result
        End If
    End Sub

    ''' <summary>
    ''' Clears the local media cache
    ''' </summary>
    Private Sub ClearLocalCacheButton_Click(sender As Object, e As RoutedEventArgs) Handles ClearLocalCacheButton.Click
        ' This applies the same empty-path guard as the OK button. Actual clearing is delegated to
        ' My.Application.ClearLocalCache with the configured path.
        If (String.IsNullOrEmpty(Settings.Cache.BasePath)) Then
            MessageBox.Show($"You must enter a valid folder for the Local Media Cache!", GetApplicationTitle, MessageBoxButton.OK, MessageBoxImage.Warning)
        Else
            My.Application.ClearLocalCache(Settings.Cache.BasePath)
        End If
    End Sub
End Class
