' Process-wide registry of conversion progress objects keyed by media id, file part and format,
' with every access locked on the shared dictionary. Callers use GetOrAdd to start tracking,
' SetItemStatus to update, GetStatusFromKey or GetStatusFromGuid to poll, and Remove when
' finished. Both status readers return a copy holding progress, status and GUID, never the live
' object.
Imports GaldeLio.Common5

Public Class ConversionManager2
  Private Shared ReadOnly _Items As New Dictionary(Of String, ConversionProgress2)

  Public Shared Function GetConversionKey(mediaId As Integer, part As FilePartFlags, format As TransferFormatEnum) As String
    ' The invariant string keeps the key culture-independent; media 42 with part value 1 and
    ' format value 3 gives "42|1|3".
    Return $"{ToInvariantString(mediaId)}|{CInt(part)}|{CInt(format)}"
  End Function
  ''' <summary>
  ''' Repeated calls with one key return the same instance, so concurrent callers share one tracker.
  ''' </summary>
  Public Shared Function GetOrAdd(key As String) As ConversionProgress2
    SyncLock _Items
      If _Items.ContainsKey(key) Then Return _Items(key)
      Dim item As New ConversionProgress2
      _Items.Add(key, item)
      Return item
    End SyncLock
  End Function

  ''' <summary>
  ''' A key that is not present is ignored.
  ''' </summary>
  Public Shared Sub Remove(key As String)
    SyncLock _Items
      If _Items.ContainsKey(key) Then
        _Items.Remove(key)
      End If
    End SyncLock
  End Sub

  Public Shared Function GetStatusFromGuid(guid As String) As ConversionProgress2
    Dim result As ConversionProgress2 = Nothing
    SyncLock _Items
      ' The match is against Guid.ToString(), so the argument must be the lowercase hyphenated
      ' form, and two items with the same GUID make SingleOrDefault throw.
      Dim item As ConversionProgress2 = _Items.Values.SingleOrDefault(Function(t) t.GUID.ToString().Equals(guid))
      If (item IsNot Nothing) Then
        result = New ConversionProgress2
        With result
          .Progress = item.Progress
          .Status = item.Status
          .GUID = item.GUID
        End With
      End If
    End SyncLock
    Return result
  End Function

  ' Normally used during conversion polling, so the GUID does not have to be provided to the client
  Public Shared Function GetStatusFromKey(key As String) As ConversionProgress2
    Dim result As ConversionProgress2 = Nothing
    SyncLock _Items
      Dim item As ConversionProgress2 = Nothing
      If _Items.TryGetValue(key, item) Then
        result = New ConversionProgress2
        With result
          .Progress = item.Progress
          .Status = item.Status
          .GUID = item.GUID
        End With
      End If
    End SyncLock
    Return result
  End Function

  ''' <summary>
  ''' Unknown keys are ignored, and each setter signals its change event only when the value
  ''' actually differs.
  ''' </summary>
  Public Shared Sub SetItemStatus(key As String, progress As Integer, status As ConversionStatusEnum)
    SyncLock _Items
      Dim item As ConversionProgress2 = Nothing
      If _Items.TryGetValue(key, item) Then
        item.Progress = progress
        item.Status = status
      End If
    End SyncLock
  End Sub

End Class
