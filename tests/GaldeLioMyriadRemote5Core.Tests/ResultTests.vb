Imports System.ServiceModel
Imports GaldeLio.MyriadDatabaseCore5

Public Class ResultTests

  <Fact>
  Public Sub CurrentTimeTextListsOnlyThePlayoutTimesThatAreKnown()
    ' Only PlayoutTimeUtc is set; PlayoutRequestTimeUtc and PlayoutTimeLocal stay unset and must
    ' be left out of the text.
    Dim time As New IConnectionSr.CurrentTimeResult With {.PlayoutTimeUtc = New Date(2024, 5, 1, 12, 0, 0)}

    Dim text = time.ToString()

    Assert.StartsWith("RESUtc: ", text)
    Assert.Contains("RESLocal: ", text)
    Assert.Contains($"PlayoutTimeUtc: {time.PlayoutTimeUtc.Value}", text)
    Assert.DoesNotContain("PlayoutRequestTimeUtc", text)
    Assert.DoesNotContain("PlayoutTimeLocal", text)
  End Sub

  <Fact>
  Public Sub ALogItemSequenceFailureTextIsTheSequenceThenTheReason()
    Dim sequence As New LogItemSequence With {.SequenceBase = 12}

    ' The sequence is kept as the result even though the call failed, and the exception's message
    ' becomes the failure text.
    Dim result As New IConnectionSr.LogItemSequenceResult(sequence, New TimeoutException("No reply"))

    Assert.Equal(12, result.Result.SequenceBase)
    Assert.Equal($"{sequence} Failed: No reply", result.ToString())
  End Sub

  <Fact>
  Public Sub ClockLineTakesStartAndLengthFromTheLogItem()
    Dim item As New LogItem With {.EstimatedStartDateTimeUtc = New Date(2024, 5, 1, 9, 0, 30), .ActualLength = TimeSpan.FromSeconds(215)}

    Dim line As New IScheduleSr.UpdateClockItemsStartTimesResult.LineInfo(item)
    ' Without a log item the line falls back to Date.MinValue and TimeSpan.Zero.
    Dim noLine As New IScheduleSr.UpdateClockItemsStartTimesResult.LineInfo(Nothing)

    Assert.Equal((item.EstimatedStartDateTimeUtc, item.ActualLength), (line.EstStartDateTime, line.ActualLength))
    Assert.Equal((Date.MinValue, TimeSpan.Zero), (noLine.EstStartDateTime, noLine.ActualLength))
  End Sub

  <Fact>
  Public Sub FailedResultsKeepTheirValuesAndTheReason()
    ' The two-argument constructors take a value and a failure message; the exception-only
    ' constructor gives the message and an empty Items list, not Nothing.
    Dim account As New IDirectorySr.CreateAccountResult("x7Tq", "Mail not sent")
    Dim mfa As New ISecuritySr.MFASettingsResult("MFA disabled")
    Dim news As New News.INewsSr.OpenNewsDatabaseResult(True, "Read only")
    Dim clock As New IScheduleSr.UpdateClockItemsStartTimesResult(New IOException("Locked"))

    ' A failed account result still carries its new password.
    Assert.Equal(("x7Tq", False), (account.NewPassword, account.Success))
    Assert.False(mfa.Success)
    Assert.Equal((True, "Read only"), (news.Result, news.FailMessage))
    Assert.Equal(("Locked", 0), (clock.FailMessage, clock.Items.Count))
  End Sub

  <Fact>
  Public Sub RemoteExceptionGivesTheErrorMessageAsTheFaultReason()
    Dim problem As New InvalidOperationException("Media 42 is locked")

    ' RemoteException is a FaultException(Of Exception) whose reason text is the exception's
    ' message and whose detail is that same exception instance.
    Dim fault As FaultException = New RemoteException(problem)

    Assert.Equal("Media 42 is locked", fault.CreateMessageFault().Reason.GetMatchingTranslation().Text)
    Assert.Same(problem, DirectCast(fault, FaultException(Of Exception)).Detail)
  End Sub

End Class
