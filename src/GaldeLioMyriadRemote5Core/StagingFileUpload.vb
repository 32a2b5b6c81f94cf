' Message contract for uploading one file: the names, length and session id travel as required
' headers, and the content is the streamed body. The file constructor opens a
' FileTransferProgressStream over the source and records its length. Dispose closes that stream
' once and raises Disposed.
Imports System.ServiceModel
Imports System.IO
Imports System.Runtime.Serialization
Imports GaldeLio.Common5

<MessageContract()>
Public Class StagingFileUpload
    Implements IMediaFileTransfer

    <MessageHeader(MustUnderstand:=True)>
    Public Property Filename As String

    <MessageHeader(MustUnderstand:=True)>
    Public Property TranscodeFilename As String

    <MessageHeader(MustUnderstand:=True)>
    Public Property FileStreamLength As Long Implements IMediaFileTransfer.FileStreamLength

    <MessageHeader(MustUnderstand:=True)>
    Public Property SessionId As String Implements IMediaFileTransfer.SessionId

    <IgnoreDataMember>
    Public ReadOnly Property Direction As TransferDirectionEnum Implements IMediaFileTransfer.Direction
        Get
            Return TransferDirectionEnum.Upload
        End Get
    End Property

    <MessageBodyMember(Order:=1)>
    Public Property FileStream As Stream Implements IMediaFileTransfer.FileStream

    ' Default constructor required for Serialisation
    Public Sub New()

    End Sub

    Public Sub New(sourceFile As String)
        MyBase.New()
        EnterMethod2(DebugMode.Maximum, "")
        FileStream = New FileTransferProgressStream(sourceFile)
        ' The length is read from the opened stream, so the header matches the body being sent.
        FileStreamLength = FileStream.Length
        ExitMethod2(DebugMode.Normal, "")
    End Sub

    Public Event Disposed(sender As Object, e As EventArgs)

    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' disposedValue is set even when disposing is False, so a later Dispose(True) neither closes
    ''' the stream nor raises Disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                EnterMethod2(DebugMode.Maximum, "")
                FileStream.Dispose()
                RaiseEvent Disposed(Me, EventArgs.Empty)
                ExitMethod2(DebugMode.Normal, "")
            End If
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Go to the Dispose(bool disposing) method
        Dispose(True)
    End Sub

End Class
