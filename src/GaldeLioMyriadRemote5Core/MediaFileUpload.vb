' Describes a WCF streamed upload message: headers identify the media item, file format, stream
' length and session, and the body is the file content. The file-path constructor opens a
' FileTransferProgressStream and records its length for the header, so a sender can follow
' progress while the stream is read. Disposing the message closes that stream and raises Disposed.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.ServiceModel

<MessageContract()>
Public Class MediaFileUpload
    Implements IMediaFileTransfer


    <MessageHeader(MustUnderstand:=True)>
    Public Property MediaId As Integer

    <MessageHeader(MustUnderstand:=True)>
    Public Property FileFormat As TransferFileFormatEnum

    <MessageHeader(MustUnderstand:=True)>
    Public Property FileStreamLength As Long Implements IMediaFileTransfer.FileStreamLength

    <MessageHeader(MustUnderstand:=True)>
    Public Property SessionId As String Implements IMediaFileTransfer.SessionId

    <IgnoreDataMember()>
    Public ReadOnly Property Direction As TransferDirectionEnum Implements IMediaFileTransfer.Direction
        Get
            Return TransferDirectionEnum.Upload
        End Get
    End Property


    <MessageBodyMember(Order:=1)>
    Public Property FileStream As Stream Implements IMediaFileTransfer.FileStream


    ''' <summary>
    ''' Empty constructor for building the message without a local file, as on the receiving side
    ''' where the stream comes from the wire.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(sourceFile As String)
        Dim e_Mode As DebugMode = BRDebug.EnterMethod


        FileStream = New FileTransferProgressStream(sourceFile)

        ' The length header comes from the file size at open time, so the receiver knows the total
        ' before reading the body.
        FileStreamLength = FileStream.Length

        BRDebug.ExitMethod()

    End Sub

    Public Event Disposed(sender As Object, e As EventArgs)

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Dim e_Mode As DebugMode = BRDebug.EnterMethod()

                ' Closes the file opened by the path constructor, or whatever stream was assigned.
                FileStream?.Dispose()

                RaiseEvent Disposed(sender:=Me, e:=EventArgs.Empty)

                BRDebug.ExitMethod()
            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
