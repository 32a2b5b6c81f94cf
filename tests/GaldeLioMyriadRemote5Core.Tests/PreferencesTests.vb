Imports GaldeLio.Common5.Metrics

Public Class PreferencesTests
  Implements IDisposable

  ''' <summary>
  ''' xUnit builds a new instance for each test, so each test gets its own temporary base folder,
  ''' which Dispose deletes with everything in it.
  ''' </summary>
  Private ReadOnly _Base As String = Path.Combine(Path.GetTempPath(), "PreferencesTests-" & Guid.NewGuid().ToString("N"))
  Private ReadOnly _UserFolder As String = Path.Combine(_Base, "anna")
  Private ReadOnly _File As String = Path.Combine(_UserFolder, "AnywherePreferences.xml")

  Public Sub Dispose() Implements IDisposable.Dispose
    If Directory.Exists(_Base) Then Directory.Delete(_Base, True)
  End Sub

  <Fact>
  Public Sub PreferencesSavedForAUserLoadBackFromTheirFolder()
    Dim fresh = AnywherePreferences.LoadUserPreferences("anna", _Base, True)
    Assert.True(Directory.Exists(_UserFolder))
    ' Loading with no saved file creates the user's folder but writes no file into it.
    Assert.False(AnywherePreferences.UserPreferencesExists("anna", _Base))

    Assert.True(fresh.SavePreferences(True))

    Assert.Equal(_File, AnywherePreferences.GetUserPreferencesFilename("anna", _Base))
    Assert.True(AnywherePreferences.UserPreferencesExists("anna", _Base))
    ' Only the XML file is left in the folder, so the save leaves no temporary file behind.
    Assert.Equal({_File}, Directory.GetFiles(_UserFolder))
    Dim loaded = AnywherePreferences.LoadUserPreferences("anna", _Base, True)
    Assert.NotSame(fresh, loaded)
    ' On load both the preferences and their SegEdit part are pointed at the user's folder.
    Assert.Equal(_UserFolder, loaded.BaseDirectory)
    Assert.Equal(_UserFolder, loaded.SegEdit.BaseDirectory)
  End Sub

  <Fact>
  Public Sub AnUnreadableFileLoadsAsNewPreferencesAndIsReplacedOnSave()
    Directory.CreateDirectory(_UserFolder)
    File.WriteAllText(_File, "not xml")

    ' Text that is not XML does not fail the load; it gives new preferences bound to the same
    ' folder.
    Dim prefs = AnywherePreferences.LoadUserPreferences("anna", _Base, True)
    Assert.Equal(_UserFolder, prefs.BaseDirectory)
    Assert.True(prefs.SavePreferences(True))

    Assert.StartsWith("<AnywherePreferences", File.ReadAllText(_File))
    Assert.Equal({_File}, Directory.GetFiles(_UserFolder))
  End Sub

  <Fact>
  Public Sub AFailedTempFileWriteLeavesTheSavedFileAlone()
    Dim prefs = AnywherePreferences.LoadUserPreferences("anna", _Base, True)
    File.WriteAllText(_File, "saved before")
    ' A folder taking the temporary file's name makes that write fail, so SavePreferences returns
    ' False and the saved file keeps its text, which shows the temporary file is written first.
    Directory.CreateDirectory(Path.Combine(_UserFolder, "AnywherePreferences.tmp"))

    Assert.False(prefs.SavePreferences(True))
    Assert.Equal("saved before", File.ReadAllText(_File))
  End Sub

  ' Not silent, so an error reported on the way would show on the console.
  <Fact>
  Public Sub NothingIsReadOrSavedWithoutAUserOrPathsAndNoErrorIsShown()
    Dim shown As New StringWriter
    Dim consoleError = Console.Error
    Console.SetError(shown)
    Try
      ' A blank user name gives no file name, a user of Nothing loads nothing, and preferences
      ' never loaded for a user fail to save.
      Assert.Null(AnywherePreferences.GetUserPreferencesFilename(" ", _Base))
      Assert.Null(AnywherePreferences.LoadUserPreferences(Nothing, _Base, False))
      Assert.False(New AnywherePreferences().SavePreferences(False))
    Finally
      Console.SetError(consoleError)
    End Try
    Assert.Equal("", shown.ToString())
  End Sub

  <Fact>
  Public Sub SegEditPreferenceMetricsAreTrackedForThePreferences()
    Dim prefs As New AnywherePreferences()

    prefs.SendPreferenceMetrics()

    SyncLock ObjectWatcher.TrackedEvents
      ' TrackedEvents is shared by all tests, so the event is matched by its source being these
      ' preferences and by its name, not by position or count.
      Assert.Contains(ObjectWatcher.TrackedEvents, Function(e) e.Source Is prefs AndAlso e.Name = "SegEdit.Preferences")
    End SyncLock
  End Sub

End Class
