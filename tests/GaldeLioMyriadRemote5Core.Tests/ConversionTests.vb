Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' ConversionManager and ConversionManager2 are called through their type, so their entries outlive
''' each test; fresh GUIDs and distinct media ids keep the tests from seeing one another's
''' conversions.
''' </summary>
Public Class ConversionTests

  <Fact>
  Public Sub ConversionProgressIsReadBackByGuidUntilRemoved()
    Dim id = Guid.NewGuid()
    ConversionManager.Add(id)

    ConversionManager.SetItemStatus(id.ToString(), 40, ConversionStatusEnum.Working)
    Dim watch = Stopwatch.StartNew()
    Dim status = ConversionManager.GetItemStatus(id.ToString())

    ' A change that has not been read yet makes GetItemStatus return at once instead of waiting.
    Assert.True(watch.Elapsed < TimeSpan.FromSeconds(1))
    Assert.Equal(40, status.Progress)
    Assert.Equal(ConversionStatusEnum.Working, status.Status)
    ' The change was seen, so the next read waits for a newer one.
    Assert.False(Task.Run(Function() ConversionManager.GetItemStatus(id.ToString())).Wait(500))
    ' The reader started above is still blocked when the entry is removed; a removed id then reads
    ' back as Nothing.
    ConversionManager.Remove(id.ToString())
    Assert.Null(ConversionManager.GetItemStatus(id.ToString()))
  End Sub

  <Fact>
  Public Sub ReadingWaitsTwoSecondsForAChange()
    Dim id = Guid.NewGuid()
    ConversionManager.Add(id)

    Dim watch = Stopwatch.StartNew()
    Dim status = ConversionManager.GetItemStatus(id.ToString())

    ' With no change since Add, the read gives up after about two seconds and returns the status
    ' as added, Queued; the upper bound of 4 leaves room for a slow test host.
    Assert.InRange(watch.Elapsed.TotalSeconds, 1.9, 4)
    Assert.Equal(ConversionStatusEnum.Queued, status.Status)
  End Sub

  <Fact>
  Public Sub AChangeWakesAWaitingReader()
    Dim id = Guid.NewGuid()
    ConversionManager.Add(id)
    Dim watch = Stopwatch.StartNew()
    Dim reading = Task.Run(Function() ConversionManager.GetItemStatus(id.ToString()))

    ' The reader is already waiting when the change lands 200 ms later, so it must return long
    ' before its two-second limit; 1.5 seconds allows for thread start-up.
    Thread.Sleep(200)
    ConversionManager.SetItemStatus(id.ToString(), 100, ConversionStatusEnum.Completed)

    Assert.Equal(ConversionStatusEnum.Completed, reading.Result.Status)
    Assert.True(watch.Elapsed < TimeSpan.FromSeconds(1.5))
  End Sub

  <Fact>
  Public Sub ConversionsAddedFromManyThreadsAtOnceAreAllKept()
    ' Each of the 20000 ids is added and completed while other threads add and remove throwaway
    ' ids, so any entry lost to adds and removes at the same moment shows up below as Nothing
    ' instead of Completed.
    Dim ids = Enumerable.Range(0, 20000).Select(Function(i) Guid.NewGuid()).ToArray()

    Parallel.ForEach(ids, Sub(id)
                            ConversionManager.Add(id)
                            ConversionManager.SetItemStatus(id.ToString(), 100, ConversionStatusEnum.Completed)
                            Dim removed = Guid.NewGuid()
                            ConversionManager.Add(removed)
                            ConversionManager.Remove(removed.ToString())
                          End Sub)

    Assert.All(ids, Sub(id) Assert.Equal(ConversionStatusEnum.Completed, ConversionManager.GetItemStatus(id.ToString())?.Status))
    Parallel.ForEach(ids, Sub(id) ConversionManager.Remove(id.ToString()))
  End Sub

  <Fact>
  Public Sub StatusForUnknownOrBadGuidsIsIgnored()
    ' Passes only if neither call throws: a status for an unknown GUID and for text that is no
    ' GUID are both dropped.
    ConversionManager.SetItemStatus(Guid.NewGuid().ToString(), 1, ConversionStatusEnum.Failed)
    ConversionManager.SetItemStatus("not a guid", 1, ConversionStatusEnum.Failed)
  End Sub

  <Fact>
  Public Sub ConversionTrackedByMediaPartAndFormatIsReadAsSnapshots()
    Dim key = ConversionManager2.GetConversionKey(4201, FilePartFlags.Full, TransferFormatEnum.CompressedHigh)
    Dim tracker = ConversionManager2.GetOrAdd(key)
    Assert.Same(tracker, ConversionManager2.GetOrAdd(key))

    ConversionManager2.SetItemStatus(key, 30, ConversionStatusEnum.Working)
    Dim byKey = ConversionManager2.GetStatusFromKey(key)
    ConversionManager2.SetItemStatus(key, 100, ConversionStatusEnum.Completed)
    Dim byGuid = ConversionManager2.GetStatusFromGuid(tracker.GUID.ToString())

    ' The key joins the media id and the numeric values of the part and the format with bars:
    ' 4201, Full as 8, CompressedHigh as 2.
    Assert.Equal("4201|8|2", key)
    Assert.Equal((30, ConversionStatusEnum.Working, tracker.GUID), (byKey.Progress, byKey.Status, byKey.GUID))
    Assert.Equal((100, ConversionStatusEnum.Completed, tracker.GUID), (byGuid.Progress, byGuid.Status, byGuid.GUID))
    ' byKey still shows 30 after the update to 100, and byGuid is not the tracker itself, so both
    ' Get calls hand back copies of the live tracker.
    Assert.NotSame(tracker, byGuid)
    ConversionManager2.Remove(key)
    Assert.Null(ConversionManager2.GetStatusFromKey(key))
    ' Removing by key also drops the lookup by the tracker's GUID.
    Assert.Null(ConversionManager2.GetStatusFromGuid(tracker.GUID.ToString()))
  End Sub

  <Fact>
  Public Sub StatusForAnUnknownConversionKeyIsNotAdded()
    Dim unknown = ConversionManager2.GetConversionKey(4203, FilePartFlags.Start, TransferFormatEnum.Original)

    ' Only GetOrAdd creates a tracker; setting a status for a key that was never added leaves no
    ' entry.
    ConversionManager2.SetItemStatus(unknown, 50, ConversionStatusEnum.Working)

    Assert.Null(ConversionManager2.GetStatusFromKey(unknown))
  End Sub

End Class
