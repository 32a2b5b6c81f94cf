' Loads and saves one user's preferences as XML with DataContractSerializer, in a folder named
' after the user under a settings base folder. LoadUserPreferences creates that folder and
' deserializes the file. It returns a new empty object when the file is missing or unreadable, and
' in every returned case calls SetPaths so the instance knows where to save. SetPaths must run
' before SavePreferences, which writes a .tmp file, deletes the old file and renames the temp into
' place. SendPreferenceMetrics asks SegEdit for its metrics and sends them through a watcher
' created on first use.
Imports System.IO
Imports System.Runtime.Serialization
Imports GaldeLio.Common5
Imports GaldeLio.Common5.Metrics
Imports GaldeLio.MyriadDatabaseCore5

Public Class AnywherePreferences
  ''' <summary>
  ''' Combined with the user's folder to give the settings path, and the source of the .tmp name
  ''' used while saving.
  ''' </summary>
  Private Const SETTINGS_FILENAME As String = "AnywherePreferences.xml"
  ''' <summary>
  ''' Both paths stay empty until SetPaths runs, and SavePreferences returns False while the
  ''' settings path is blank.
  ''' </summary>
  Private _BaseDirectory As String = ""
  Private _SettingsFilename As String = ""

  ' METRIC support
  Private _MetricsWatcher As ObjectWatcher

  Public Sub New()
    ' nothing needed yet
  End Sub

  Public ReadOnly Property BaseDirectory As String
    Get
      Return _BaseDirectory
    End Get
  End Property

  Public Sub SetPaths(usersBaseDirectory As String)
    _BaseDirectory = usersBaseDirectory
    _SettingsFilename = Path.Combine(_BaseDirectory, SETTINGS_FILENAME)
    SegEdit.BaseDirectory = usersBaseDirectory
  End Sub

  Public Shared Function GetUserPreferencesFilename(userName As String, settingsBaseFolder As String) As String
    If String.IsNullOrWhiteSpace(userName) Then
      Return Nothing
    End If
    Return Path.Combine(Path.Combine(settingsBaseFolder, userName), SETTINGS_FILENAME)
  End Function

  ''' <summary>
  ''' A blank user name returns False without checking the disk; otherwise the existence check runs
  ''' on the per-user path built by GetUserPreferencesFilename.
  ''' </summary>
  Public Shared Function UserPreferencesExists(userName As String, settingsBaseFolder As String) As Boolean
    EnterMethod2(DebugMode.Normal, $"Username='{userName}'")
    If String.IsNullOrWhiteSpace(userName) Then
      ExitMethod2(DebugMode.Normal, "No username specified")
      Return False
    End If

    Dim userFile As String = GetUserPreferencesFilename(userName, settingsBaseFolder)
    Dim exists As Boolean = CheckFileExists(userFile)
    ExitMethod2(DebugMode.Normal, "Result:" & exists.ToString())
    Return exists

  End Function

  ''' <summary>
  ''' Returns Nothing only for a blank user name or when the user folder cannot be created; a
  ''' missing or unreadable file still yields a usable object with its paths set.
  ''' </summary>
  Public Shared Function LoadUserPreferences(userName As String, settingsBaseFolder As String, silentMode As Boolean) As AnywherePreferences
    EnterMethod($"Username='{userName}',SilentMode={silentMode.ToString()}")
    If String.IsNullOrWhiteSpace(userName) Then
      ExitMethod("No username specified")
      Return Nothing
    End If

    Dim userFile As String = GetUserPreferencesFilename(userName, settingsBaseFolder)
    Dim userFolder As String = Path.GetDirectoryName(userFile)

    ' The folder is created even when no file exists yet, so a later SavePreferences can write its
    ' temp file there.
    Try
      If (Not Directory.Exists(userFolder)) Then
        Directory.CreateDirectory(userFolder)
      End If
    Catch ex As Exception
      ReportError($"creating the User Preferences folder '{userFolder}'", ex, silentMode)
      ExitMethod()
      Return Nothing
    End Try

    If (Not CheckFileExists(userFile)) Then
      ' The user has no preferences yet, so return a new empty preferences object
      Dim new_pref As New AnywherePreferences()
      new_pref.SetPaths(userFolder)
      ExitMethod("no existing preferences file,so returning new empty preferences")
      Return new_pref
    End If

    Try

      ' Read and deserialize the data from file into a new object
      Dim dcs As New DataContractSerializer(GetType(AnywherePreferences))
      Using sr As New StreamReader(userFile)
        ' SetPaths runs after deserialization so the loaded object saves back to this user's
        ' folder and SegEdit receives the folder.
        Dim result As AnywherePreferences = CType(dcs.ReadObject(sr.BaseStream), AnywherePreferences)
        result.SetPaths(userFolder)
        ExitMethod("Success")
        Return result
      End Using
    Catch ex As Exception
      ' Something went wrong reading the file, so no harm starting a new one
      Dim new_pref As New AnywherePreferences()
      new_pref.SetPaths(userFolder)
      ExitMethod("reading existing preferences file, so returning new empty preferences")
      Return new_pref
    End Try
  End Function

  ''' <summary>
  ''' Errors are passed to ReportError with silentMode, and each failure returns False. The order
  ''' is: write the temp file, delete the old file, rename the temp.
  ''' </summary>
  Public Function SavePreferences(silentMode As Boolean) As Boolean
    If String.IsNullOrWhiteSpace(_SettingsFilename) Then
      ' Cannot save without a filename,
      Return False
    End If

    ' For "...\AnywherePreferences.xml" this gives "...\AnywherePreferences.tmp". Because append
    ' is False, a temp file left by an earlier failed save is overwritten.
    Dim tempFilename As String = Path.ChangeExtension(_SettingsFilename, "tmp")
    Append($"tempFilename: {tempFilename}")

    Try
      ' Serialize the preferences and write to temporary file
      Dim dcs As New DataContractSerializer(GetType(AnywherePreferences))
      Using writer As New StreamWriter(tempFilename, False)
        dcs.WriteObject(writer.BaseStream, Me)
        ' Closing inside the Using flushes the serialized bytes before the file is moved.
        writer.Close()
      End Using
    Catch ex As Exception
      ReportError($"saving your Myriad Preferences to the file '{_SettingsFilename}'", ex, silentMode)
      Return False
    End Try

    ' File.Move throws when the target already exists, so the old file must be removed before the
    ' rename.
    If CheckFileExists(_SettingsFilename) Then
      Try
        ' Delete the original file to free the name for the new file
        GeneralEx.DFSDelete(_SettingsFilename)
      Catch ex As Exception
        ' If the delete fails, the old file is kept and the new content stays only in the .tmp
        ' file.
        ReportError($"removing the old preferences file '{_SettingsFilename}'", ex, silentMode)
        ExitMethod2(DebugMode.Normal, "failed")
        Return False
      End Try
    End If

    ' If the move fails here, the old file is already gone and the new content remains only in the
    ' .tmp file.
    Try
      ' Rename the temporary file to the actual settings filename
      File.Move(tempFilename, _SettingsFilename)
    Catch ex As Exception
      ReportError($"renaming the temporary file '{tempFilename}' to '{_SettingsFilename}'", ex, silentMode)
      ExitMethod2(DebugMode.Normal, "failed")
      Return False
    End Try

    Return True
  End Function

  ' METRIC support
  Public Sub SendPreferenceMetrics()
    ' The watcher is created on the first call and reused afterwards.
    If _MetricsWatcher Is Nothing Then
      _MetricsWatcher = New ObjectWatcher(Me)
    End If
    ' SegEdit fills both dictionaries, which are then sent as one "SegEdit.Preferences" event.
    With _SegEdit
      Dim properties As New Dictionary(Of String, String)
      Dim metrics As New Dictionary(Of String, Double)
      .GetPreferenceMetrics(properties, metrics)
      _MetricsWatcher.TrackEvent("SegEdit.Preferences", properties, metrics)
    End With
  End Sub

  ' PROPERTIES ADDED ABOVE THIS LINE IN EACH VERSION
  Private _SegEdit As AnywhereSegEditPreferences = New AnywhereSegEditPreferences

  Public Property SegEdit As AnywhereSegEditPreferences
    Get
      Return _SegEdit
    End Get
    Set(value As AnywhereSegEditPreferences)
      ' The value is stored only when the field is Nothing or Equals reports a difference.
      If _SegEdit Is Nothing OrElse Not _SegEdit.Equals(value) Then
        _SegEdit = value
      End If
    End Set
  End Property

End Class
