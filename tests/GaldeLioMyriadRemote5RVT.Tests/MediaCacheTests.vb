''' <summary>
''' Tests how the media cache names its files and picks a cached audio file, with
''' MyriadRvtMediaCache.CachePath pointed at a new temporary folder for each test and deleted
''' afterwards. The constructor creates the Parts subfolder, where every cache entry is expected to
''' live. Make picks exactly one entry from CreateCacheEntries by part type and audio format, then
''' writes a small file so that entry exists on disk. GetHighestQualityEntry is then queried with
''' different part requests as more files appear, checking which file wins.
''' </summary>
Public Class MediaCacheTests
  Implements IDisposable

  Private ReadOnly _Cache As String = Path.Combine(Path.GetTempPath(), "MediaCacheTests-" & Guid.NewGuid().ToString("N"))

  Public Sub New()
    MyriadRvtMediaCache.CachePath = _Cache
    Directory.CreateDirectory(Path.Combine(_Cache, "Parts"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Directory.Delete(_Cache, True)
  End Sub

  Private Function Make(mediaId As Integer, part As CacheEntry.CachePartTypeEnum, format As MyriadRvtMediaCache.CachePartAudioFormatEnum) As CacheEntry
    ' Single throws unless exactly one entry has this part type and format.
    Dim entry = MyriadRvtMediaCache.CreateCacheEntries(mediaId).Single(Function(e) e.PartType = part AndAlso e.AudioFormat = format)
    File.WriteAllText(entry.FullPath, "audio")
    Return entry
  End Function

  <Fact>
  Public Sub EachMediaItemHasAHighAndLowEntryForEachPartInThePartsFolder()
    Dim entries = MyriadRvtMediaCache.CreateCacheEntries(42)
    ' Six entries means a high and a low entry for each of three parts. They all have different
    ' paths in Parts, and none of their files exists yet.
    Assert.Equal(6, entries.Count)
    Assert.All(entries, Sub(e) Assert.Equal(Path.Combine(_Cache, "Parts"), Path.GetDirectoryName(e.FullPath)))
    Assert.Equal(6, entries.Select(Function(e) e.FullPath).Distinct().Count())
    Assert.False(entries.Any(Function(e) e.FileExists))
  End Sub

  <Fact>
  Public Sub TheHighestQualityCachedFileIsChosenAndAPartBeatsTheFullFileAtEqualQuality()
    Dim startLo = Make(7, CacheEntry.CachePartTypeEnum.Start, MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatLo)
    Dim fullHi = Make(7, CacheEntry.CachePartTypeEnum.Full, MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatHi)
    Dim lo = MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatLo

    ' With only Start Lo and Full Hi on disk, PartOrFull picks Full Hi for its higher quality.
    ' PartOnly falls back to Start Lo, and End has no file, so it gives Nothing.
    Assert.Equal(fullHi.FullPath, MyriadRvtMediaCache.GetHighestQualityEntry(7, CacheEntry.CachePartTypeEnum.Start, MyriadRvtMediaCache.CachePartRequestEnum.PartOrFull, lo).FullPath)
    Assert.Equal(startLo.FullPath, MyriadRvtMediaCache.GetHighestQualityEntry(7, CacheEntry.CachePartTypeEnum.Start, MyriadRvtMediaCache.CachePartRequestEnum.PartOnly, lo).FullPath)
    Assert.Null(MyriadRvtMediaCache.GetHighestQualityEntry(7, CacheEntry.CachePartTypeEnum.End, MyriadRvtMediaCache.CachePartRequestEnum.PartOnly, lo))

    Dim startHi = Make(7, CacheEntry.CachePartTypeEnum.Start, MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatHi)
    ' Once Start Hi exists, it ties with Full Hi and the part wins. FullOnly with
    ' RESFormatOriginal gives Nothing, since no file in that format was written.
    Assert.Equal(startHi.FullPath, MyriadRvtMediaCache.GetHighestQualityEntry(7, CacheEntry.CachePartTypeEnum.Start, MyriadRvtMediaCache.CachePartRequestEnum.PartOrFull, lo).FullPath)
    Assert.Null(MyriadRvtMediaCache.GetHighestQualityEntry(7, CacheEntry.CachePartTypeEnum.Start, MyriadRvtMediaCache.CachePartRequestEnum.FullOnly, MyriadRvtMediaCache.CachePartAudioFormatEnum.RESFormatOriginal))
  End Sub

End Class
