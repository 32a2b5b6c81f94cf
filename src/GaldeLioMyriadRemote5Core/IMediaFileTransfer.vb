' Defines a streamed message contract for moving a media file in either direction. SessionId and
' FileStreamLength travel as message headers that the receiver must understand, and the file
' itself is the body stream. Direction is kept out of data-contract serialization. The interface
' inherits IDisposable so the holder of the stream can release it.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.ServiceModel

Public Interface IMediaFileTransfer
    Inherits IDisposable

    <MessageHeader(MustUnderstand:=True)>
    Property SessionId As String

    <MessageHeader(MustUnderstand:=True)>
    Property FileStreamLength As Long

    <IgnoreDataMember>
    ReadOnly Property Direction As TransferDirectionEnum

    <MessageBodyMember(Order:=1)>
    Property FileStream As Stream

End Interface

#Region "Enums"

Public Enum TransferDirectionEnum
    Upload
    Download
End Enum

Public Enum TransferFileFormatEnum
    Wav
    Opus
    mp3
End Enum

Public Enum TransferFormatEnum
    Original
    CompressedLow
    CompressedHigh
End Enum

''' <summary>
''' Flag values combine with Or, and LeadingZeroes (bit 12) can be added to any set of parts. For
''' example, LMinsSecs = 4096 Or 4 Or 2 = 4102.
''' </summary>
<Flags()>
Public Enum TrimTimeParts
    Milliseconds = 1 << 4
    Hundredths = 1 << 0
    Secs = 1 << 1
    Mins = 1 << 2
    Hours = 1 << 3
    MinsSecs = Mins Or Secs
    MinsSecsHundredths = Mins Or Secs Or Hundredths
    HoursMins = Hours Or Mins
    HoursMinsSecs = Hours Or Mins Or Secs
    HoursMinsSecsHundredths = Hours Or Mins Or Secs Or Hundredths
    HoursMinsSecsMilliseconds = Hours Or Mins Or Secs Or Milliseconds
    LeadingZeroes = 1 << 12
    LHundredths = LeadingZeroes Or Hundredths
    LSecs = LeadingZeroes Or Secs
    LMinsSecs = LeadingZeroes Or MinsSecs
    LMinsSecsHundredths = LeadingZeroes Or MinsSecsHundredths
    LHoursMins = LeadingZeroes Or HoursMins
    LHoursMinsSecs = LeadingZeroes Or HoursMinsSecs
    LHoursMinsSecsHundredths = LeadingZeroes Or HoursMinsSecsHundredths
    LHoursMinsSecsMilliseconds = LeadingZeroes Or HoursMinsSecsMilliseconds
End Enum

#End Region
