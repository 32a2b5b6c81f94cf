' Holds the remote voice-tracking settings and saves them to a Settings.xml file under
' My.Application.RvtBasePath. The settings cover the cache folder and its audio format, a duration
' threshold for downloading whole items, and a full-download flag for each media item type. The
' constructor seeds the per-type list; LoadProfile then overwrites only the values whose elements
' appear in the file. LoadProfile also records the file path that SaveProfile writes to, so
' LoadProfile must run first. Every setter raises PropertyChanged only when the value actually
' changes, which lets bound UI track edits.
Imports System.ComponentModel
Imports System.IO
Imports GaldeLio.MyriadMediaEngineCore5
Imports GaldeLio.Multimedia5
Imports GaldeLio.Common5

Public Class RemoteVTSettings
    Implements INotifyPropertyChanged

    Public Event PropertyChanged(sender As System.Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Setters below call this only after the stored value has really changed.
    ''' </summary>
    Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propName))
    End Sub

    ''' <summary>
    ''' LoadProfile sets this, and an empty or Nothing name falls back to this same default.
    ''' </summary>
    Public ProfileName As String = "Profile1"

    Public Const RVT5_UPDATE_LOCATION As String = "https://api.appcenter.ms/v0.1/public/sparkle/apps/APP_ID_PLACEHOLDER"
    Public Shared ReadOnly SharedHkcuRegistryKey As String = "SOFTWARE\GaldeLio\Profiles\(Shared)\Myriad v5\RVT"
    ''' <summary>
    ''' Stays empty until LoadProfile runs; SaveProfile treats empty as nothing loaded and returns
    ''' False without writing.
    ''' </summary>
    Private _SettingsFileName As String = ""

    ''' <summary>
    ''' Clears the list, then adds one entry per handled type with its default flag. LoadProfile and
    ''' SaveProfile both walk only these entries, so a type not added here is never read from or
    ''' written to the file.
    ''' </summary>
    Public Sub New()
        With MediaItemTypeHandling
            .Clear()
            .Add(New ItemTypeSettings(MediaItemTypes.VoiceClip2, False))
            .Add(New ItemTypeSettings(MediaItemTypes.Commercial, True))
            .Add(New ItemTypeSettings(MediaItemTypes.FeatureTrack, True))
            .Add(New ItemTypeSettings(MediaItemTypes.IndependentLoop, True))
            .Add(New ItemTypeSettings(MediaItemTypes.ContentSnippet, False))
            .Add(New ItemTypeSettings(MediaItemTypes.Promo, True))
        End With
    End Sub
    ''' <summary>
    ''' The parameterless constructor leaves ItemType at the enum's default value and the flag
    ''' False.
    ''' </summary>
    Public Class ItemTypeSettings
        Implements INotifyPropertyChanged

        Public Sub New()
        End Sub
        Public Sub New(ByVal itemType As MediaItemTypes, ByVal alwaysDownloadInFull As Boolean)
            Me.ItemType = itemType
            Me.AlwaysDownloadInFull = alwaysDownloadInFull
        End Sub
        Public Event PropertyChanged(sender As System.Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propName))
        End Sub

        Public Property ItemType As MediaItemTypes
        Private _AlwaysDownloadInFull As Boolean
        Public Property AlwaysDownloadInFull As Boolean
            Get
                Return _AlwaysDownloadInFull
            End Get
            Set(value As Boolean)
                ' Reloading an unchanged value from the file raises no event.
                If Not _AlwaysDownloadInFull.Equals(value) Then
                    _AlwaysDownloadInFull = value
                    NotifyPropertyChanged(NameOf(Me.AlwaysDownloadInFull))
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Returns True only when Settings.xml exists and parses. With no file, BasePath becomes
    ''' RvtBasePath\Cache, that folder is created if needed, and the result is still False. Read
    ''' errors and folder-creation errors go to ReportError with silentMode and also return False.
    ''' </summary>
    Public Function LoadProfile(profileName As String, ByVal silentMode As Boolean) As Boolean
        ___BRDebug.EnterMethod("ProfileName:" & profileName)
        If String.IsNullOrEmpty(profileName) Then
            profileName = "Profile1"
        End If
        Me.ProfileName = profileName

        _SettingsFileName = My.Application.RvtBasePath & "\Settings.xml"
        Dim defaultCacheBasePath As String = System.IO.Path.Combine(My.Application.RvtBasePath, "Cache")
        If System.IO.File.Exists(_SettingsFileName) Then
            Dim settingsXdoc As XDocument
            Try
                ' The share flags let other holders of the file keep it open for writing or
                ' deleting. The whole document is read before the stream is disposed.
                Using fs As FileStream = File.Open(_SettingsFileName, FileMode.Open, FileAccess.Read, FileShare.Read Or FileShare.Write Or FileShare.Delete)
                    settingsXdoc = XDocument.Load(fs)
                End Using
            Catch ex As Exception
                ___BRDebug.ReportError("reading the settings from " & _SettingsFileName, ex, silentMode)
                ___BRDebug.ExitMethod()
                Return False
            End Try
            If settingsXdoc IsNot Nothing Then
                With settingsXdoc
                    ' Each section is optional, and the default cache path is passed as the
                    ' fallback when the path value is absent.
                    Dim cacheElem As XElement = .Root.Elements("cache").FirstOrDefault
                    If cacheElem IsNot Nothing Then
                        With Me.Cache
                            .BasePath = XmlFn.ReadXmlValue(cacheElem, "path", defaultCacheBasePath)
                            ' The current serialisation is passed as the fallback, so the
                            ' constructor's format stays in place unless the file supplies one.
                            .AudioFormat.LegacySerialisation = XmlFn.ReadXmlValue(cacheElem, "audioFormat", .AudioFormat.LegacySerialisation)
                        End With
                    End If
                    Dim downloadSettingsElem As XElement = .Root.Elements("downloadSettings").FirstOrDefault
                    ' The one-minute fallback matches the field's initial value.
                    Me.DownloadEntireMediaItemThreshold = XmlFn.ReadXmlValue(Of TimeSpan)(downloadSettingsElem, "downloadEntireMediaItemThreshold", TimeSpan.FromMinutes(1))
                    ' may be missing, backward compat
                    Dim itemTypeHandlingElem As XElement = .Root.Elements("mediaItemTypeHandling").FirstOrDefault
                    If itemTypeHandlingElem IsNot Nothing Then
                        ' Walks the in-memory list, not the file. File entries with unknown
                        ' itemType values are ignored, and types the file lacks keep their current
                        ' flags. Matching compares the itemType attribute with the enum name, for
                        ' example Promo, which is how SaveProfile writes it.
                        For Each itemTypeElem As ItemTypeSettings In Me.MediaItemTypeHandling
                            Dim typeElem As XElement = (From el As XElement In itemTypeHandlingElem.Elements
                                                        Where el.@itemType = itemTypeElem.ItemType.ToString
                                                        Select el).FirstOrDefault
                            If typeElem IsNot Nothing Then
                                itemTypeElem.AlwaysDownloadInFull = XmlFn.ReadXmlValue(Of Boolean)(typeElem, "alwaysDownloadInFull", itemTypeElem.AlwaysDownloadInFull)
                            End If
                        Next
                    End If
                    ' Success returns here, so the cache-folder check below runs only when no file
                    ' exists.
                    ___BRDebug.ExitMethod("result:True")
                    Return True
                End With
            End If
        Else
            Me.Cache.BasePath = defaultCacheBasePath
        End If

        Try
            ' Makes sure the cache folder exists; a failure here is reported and returns False.
            If Not System.IO.Directory.Exists(Me.Cache.BasePath) Then
                ___BRDebug.Append("Creating " & Me.Cache.BasePath, DebugMode.Normal, DebugIndent.None)
                System.IO.Directory.CreateDirectory(Me.Cache.BasePath)
            End If
        Catch ex As Exception
            ___BRDebug.ReportError(String.Format("creating the file location '{0}'", Me.Cache.BasePath), ex, silentMode)
            ___BRDebug.ExitMethod()
            Return False
        End Try

        ___BRDebug.ExitMethod("no settings found")
        Return False
    End Function

    ''' <summary>
    ''' Merges the current values into the existing file, so elements this class does not manage are
    ''' kept. Only the cache, downloadSettings and mediaItemTypeHandling elements are cleared and
    ''' rebuilt. Returns True only after the write succeeds.
    ''' </summary>
    Public Function SaveProfile() As Boolean
        ___BRDebug.EnterMethod()
        If _SettingsFileName = "" Then
            Return False
        End If
        Dim settingsXdoc As XDocument = Nothing
        ' If the existing file can't be read or parsed, it is replaced by a fresh document with a
        ' remoteVoiceTrackingSettings root.
        If System.IO.File.Exists(_SettingsFileName) Then
            Try
                Using fs As FileStream = File.Open(_SettingsFileName, FileMode.Open, FileAccess.Read, FileShare.Read Or FileShare.Write Or FileShare.Delete)
                    settingsXdoc = XDocument.Load(fs)
                End Using
            Catch ex As Exception
            End Try
        End If
        If settingsXdoc Is Nothing Then
            settingsXdoc = New XDocument
            settingsXdoc.Add(<remoteVoiceTrackingSettings></remoteVoiceTrackingSettings>)
        End If

        Dim root As XElement = settingsXdoc.Root
        With Me.Cache
            Dim cacheElem As XElement = XmlFn.GetOrCreateElement(root, "cache")
            ' RemoveAll clears child elements and attributes alike, so no stale values remain
            ' beside the rewritten ones.
            cacheElem.RemoveAll()
            cacheElem.Add(XmlFn.ToXElement(.BasePath, "path"))
            cacheElem.Add(XmlFn.ToXElement(.AudioFormat.LegacySerialisation, "audioFormat"))
        End With
        Dim downloadSettingsElem As XElement = XmlFn.GetOrCreateElement(root, "downloadSettings")
        downloadSettingsElem.RemoveAll()
        downloadSettingsElem.Add(XmlFn.ToXElement(Me.DownloadEntireMediaItemThreshold, "downloadEntireMediaItemThreshold"))
        Dim itemTypeHandlingElem As XElement = XmlFn.GetOrCreateElement(root, "mediaItemTypeHandling")
        itemTypeHandlingElem.RemoveAll()
        For Each itemTypeSetting As ItemTypeSettings In Me.MediaItemTypeHandling
            ' Writes one mediaItemType element per entry, with an itemType attribute holding the
            ' enum name and an alwaysDownloadInFull child element.
            itemTypeHandlingElem.Add(<mediaItemType itemType=<%= itemTypeSetting.ItemType.ToString %>><%= XmlFn.ToXElement(itemTypeSetting.AlwaysDownloadInFull, "alwaysDownloadInFull") %></mediaItemType>)
        Next

        Try
            ' Writes the rebuilt root to the path LoadProfile stored, replacing the previous file.
            root.Save(Me._SettingsFileName)
            Return True
        Catch ex As Exception
            ___BRDebug.ReportError(String.Format("saving the settings to '{0}'", Me._SettingsFileName), ex, False)
            ___BRDebug.ExitMethod("Failed")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The setters treat a stored Nothing as different from any value, so the first assignment
    ''' always notifies.
    ''' </summary>
    Public Class CacheSettings
        Implements INotifyPropertyChanged
        Public Event PropertyChanged(sender As System.Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        Protected Friend Sub NotifyPropertyChanged(ByVal propName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propName))
        End Sub
        ''' <summary>
        ''' Folder under which the cache folder is created
        ''' </summary>
        Private _BasePath As String
        Public Property BasePath As String
            Get
                Return _BasePath
            End Get
            Set(value As String)
                ' The Nothing check avoids calling Equals on an unset field; assigning Nothing
                ' when the field is already Nothing still notifies.
                If _BasePath Is Nothing OrElse Not _BasePath.Equals(value) Then
                    _BasePath = value
                    NotifyPropertyChanged(NameOf(Me.BasePath))
                End If
            End Set
        End Property

        Private _AudioFormat As AudioFormat
        Public Property AudioFormat As AudioFormat
            Get
                Return _AudioFormat
            End Get
            Set(value As AudioFormat)
                If _AudioFormat Is Nothing OrElse Not _AudioFormat.Equals(value) Then
                    _AudioFormat = value
                    NotifyPropertyChanged(NameOf(Me.AudioFormat))
                End If
            End Set
        End Property
        ''' <summary>
        ''' The default is built as PCM with the arguments 44100 and 2, and its WAV format tag is
        ''' then set to ADPCM. LoadProfile may replace it from the file's audioFormat value.
        ''' </summary>
        Public Sub New()
            Me.AudioFormat = New AudioFormat(AudioFormat.FormatTypeEnum.Pcm, 44100, 2)
            Me.AudioFormat.WavFormatTag = AudioFormat.WavFormatTagsEnum.Adpcm
        End Sub
    End Class
    ''' <summary>
    ''' A read-only reference: LoadProfile changes its properties in place instead of replacing it,
    ''' so bindings to Cache stay valid.
    ''' </summary>
    Public ReadOnly Property Cache As New CacheSettings

    ''' <summary>
    ''' One minute, the same fallback LoadProfile uses when the file has no value.
    ''' </summary>
    Private _DownloadEntireMediaItemThreshold As TimeSpan = New TimeSpan(0, 1, 0)
    Public Property DownloadEntireMediaItemThreshold As TimeSpan
        Get
            Return _DownloadEntireMediaItemThreshold
        End Get
        Set(value As TimeSpan)
            If Not _DownloadEntireMediaItemThreshold.Equals(value) Then
                _DownloadEntireMediaItemThreshold = value
                NotifyPropertyChanged(NameOf(Me.DownloadEntireMediaItemThreshold))
            End If
        End Set
    End Property
    ''' <summary>
    ''' Observable so bound views see entries added or removed. Each entry also raises its own
    ''' PropertyChanged when its flag changes.
    ''' </summary>
    Public ReadOnly Property MediaItemTypeHandling As New System.Collections.ObjectModel.ObservableCollection(Of ItemTypeSettings)

End Class
