Imports System.ComponentModel

Public Class TransferTests
  Implements IDisposable

  ''' <summary>
  ''' xUnit builds a new instance for each test, so every test writes its own temporary file in the
  ''' constructor and deletes it in Dispose.
  ''' </summary>
  Private ReadOnly _File As String = Path.GetTempFileName()

  Public Sub New()
    ' 4000 bytes that count 0 to 255 and repeat, so the byte-for-byte copy check would catch data
    ' that is dropped or out of order.
    File.WriteAllBytes(_File, Enumerable.Range(0, 4000).Select(Function(i) CByte(i Mod 256)).ToArray())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    File.Delete(_File)
  End Sub

  ''' <summary>Reads the whole stream in 1000 byte blocks and returns the percentages reported.</summary>
  Private Shared Function ReadAll(stream As FileTransferProgressStream, target As Stream) As List(Of Integer)
    Dim percents As New List(Of Integer)
    ' The handler is attached before the first Read, so no report is missed.
    AddHandler stream.ProgressChanged, Sub(s, e) percents.Add(e.ProgressPercentage)
    Dim buffer(999) As Byte
    Dim count As Integer
    ' The loop ends after a Read that returns 0. That last zero-length Write adds nothing to the
    ' target.
    Do
      count = stream.Read(buffer, 0, buffer.Length)
      target.Write(buffer, 0, count)
    Loop While count > 0
    Return percents
  End Function

  <Fact>
  Public Sub UploadStreamsTheFileWithProgressAndClosesItOnce()
    Dim upload As New MediaFileUpload(_File) With {.MediaId = 42}
    Dim disposedCount = 0
    AddHandler upload.Disposed, Sub(s, e) disposedCount += 1
    Dim received As New MemoryStream

    Dim percents = ReadAll(upload.FileStream, received)
    ' The second Dispose checks that closing twice raises Disposed only once.
    upload.Dispose()
    upload.Dispose()

    Assert.Equal(4000L, upload.FileStreamLength)
    ' Four reads of 1000 bytes from a 4000-byte file report 25, 50, 75 and 100 percent. The final
    ' zero-byte read adds no report.
    Assert.Equal({25, 50, 75, 100}, percents)
    Assert.Equal(File.ReadAllBytes(_File), received.ToArray())
    Assert.Equal(1, disposedCount)
    Assert.Throws(Of ObjectDisposedException)(Function() upload.FileStream.Read(New Byte(9) {}, 0, 10))
  End Sub

  <Fact>
  Public Sub StagingUploadStreamsTheFileAndClosesItOnce()
    Dim upload As New StagingFileUpload(_File) With {.Filename = "news.wav"}
    Dim disposedCount = 0
    AddHandler upload.Disposed, Sub(s, e) disposedCount += 1

    ' Stream.Null discards the bytes, so only the final 100 percent is checked here.
    Dim percents = ReadAll(upload.FileStream, Stream.Null)
    upload.Dispose()
    upload.Dispose()

    Assert.Equal(4000L, upload.FileStreamLength)
    Assert.Equal(100, percents.Last())
    Assert.Equal(1, disposedCount)
    Assert.Throws(Of ObjectDisposedException)(Function() upload.FileStream.Read(New Byte(9) {}, 0, 10))
  End Sub

  <Fact>
  Public Sub DownloadClosesItsStreamOnceAndNeedsNone()
    Dim download As New MediaFileDownload With {.FileStream = New FileTransferProgressStream(_File)}
    ' This download has no stream at all, yet its Dispose still raises Disposed. That is why the
    ' total is 3: one for the download disposed twice, one here and one for the memory stream.
    Dim empty As New MediaFileDownload
    Dim received As New MediaFileDownload With {.FileStream = New MemoryStream(New Byte(9) {})}
    Dim disposedCount = 0
    AddHandler download.Disposed, Sub(s, e) disposedCount += 1
    AddHandler empty.Disposed, Sub(s, e) disposedCount += 1
    AddHandler received.Disposed, Sub(s, e) disposedCount += 1

    download.Dispose()
    download.Dispose()
    empty.Dispose()
    received.Dispose()

    Assert.Equal(3, disposedCount)
    Assert.Throws(Of ObjectDisposedException)(Function() download.FileStream.Read(New Byte(9) {}, 0, 10))
    ' A disposed MemoryStream reports CanRead as False.
    Assert.False(received.FileStream.CanRead)
  End Sub

  <Fact>
  Public Sub ProgressStreamIsReadOnlyAndForwardOnly()
    Using stream As New FileTransferProgressStream(_File)
      ' The progress stream only reads forward, so both Write and Seek throw
      ' NotImplementedException.
      Assert.Throws(Of NotImplementedException)(Sub() stream.Write(New Byte(0) {}, 0, 1))
      Assert.Throws(Of NotImplementedException)(Function() stream.Seek(0, SeekOrigin.Begin))
    End Using
  End Sub

  <Fact>
  Public Sub ChecksumIsTheFilesSha256InLowercaseHex()
    ' This overwrites the 4000 bytes with the three bytes "abc", whose SHA-256 is given below in
    ' lowercase hex.
    File.WriteAllText(_File, "abc")

    Assert.Equal("ba7816bf8f01cfea414140de5dae2223b00361a396177a9cb410ff61f20015ad", FileChecksum.Create(_File))
  End Sub

  <Fact>
  Public Sub ChecksumOfAMissingFileThrows()
    ' A random GUID file name in the temp folder points at a file that does not exist.
    Assert.Throws(Of FileNotFoundException)(Function() FileChecksum.Create(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())))
  End Sub

End Class
