''' <summary>
''' Uses Core as a server would: keeps a user's preferences, tracks a file conversion, and
''' checksums a file and wraps it for upload.
''' </summary>
Module Program

  Sub Main()
    Dim work = Path.Combine(Path.GetTempPath(), "MyriadRemote5Example-" & Guid.NewGuid().ToString("N"))
    Try
      ' Preferences: a new user gets fresh ones, which are saved and read back.
      Dim prefs = AnywherePreferences.LoadUserPreferences("presenter", work, silentMode:=True)
      Console.WriteLine($"Preferences exist before saving: {AnywherePreferences.UserPreferencesExists("presenter", work)}")
      Console.WriteLine($"Saved: {prefs.SavePreferences(silentMode:=True)} to {AnywherePreferences.GetUserPreferencesFilename("presenter", work)}")
      Dim loaded = AnywherePreferences.LoadUserPreferences("presenter", work, silentMode:=True)
      Console.WriteLine($"Loaded back from folder: {loaded.BaseDirectory}")

      ' Conversion: the converter reports progress under a key, a client polls it.
      Dim key = ConversionManager2.GetConversionKey(1042, FilePartFlags.Full, TransferFormatEnum.CompressedLow)
      Dim tracker = ConversionManager2.GetOrAdd(key)
      For Each percent In {25, 60, 100}
        ConversionManager2.SetItemStatus(key, percent, If(percent < 100, ConversionStatusEnum.Working, ConversionStatusEnum.Completed))
        Dim status = ConversionManager2.GetStatusFromKey(key)
        Console.WriteLine($"Conversion {key}: {status.Progress}% {status.Status}")
      Next
      Console.WriteLine($"Found by guid {tracker.GUID}: {ConversionManager2.GetStatusFromGuid(tracker.GUID.ToString()).Status}")
      ConversionManager2.Remove(key)

      ' Upload: a file is checksummed, then read through the upload message's stream.
      Dim file = Path.Combine(work, "jingle.wav")
      IO.File.WriteAllBytes(file, Enumerable.Range(0, 10000).Select(Function(i) CByte(i Mod 251)).ToArray())
      Console.WriteLine($"SHA-256 of {Path.GetFileName(file)}: {FileChecksum.Create(file)}")
      Using upload As New MediaFileUpload(file) With {.MediaId = 1042, .FileFormat = TransferFileFormatEnum.Wav}
        AddHandler upload.Disposed, Sub(s, e) Console.WriteLine("Upload disposed")
        AddHandler DirectCast(upload.FileStream, FileTransferProgressStream).ProgressChanged,
          Sub(s, e) Console.WriteLine($"  sent {e.ProgressPercentage}%")
        Console.WriteLine($"Uploading media {upload.MediaId}, {upload.FileStreamLength} bytes ({ByteFormatter.FormatBytes(upload.FileStreamLength)})")
        upload.FileStream.CopyTo(Stream.Null, 4096)
      End Using
    Finally
      If Directory.Exists(work) Then Directory.Delete(work, True)
    End Try
  End Sub

End Module
